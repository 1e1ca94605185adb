/*
 * Row type for the CESMonitor table, carrying two parallel attribute sets, NPoco's and the
 * Unique.Utilities.DTO.Reflection ones, that name the same table, key and columns. With
 * ExplicitColumns, NPoco maps only properties that carry its Column attribute.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.CESMonitor
{
    ///<summary>
    ///Table DAO : <c>CESMonitor</c>
    ///</summary>
    [Serializable]
	[TableOrView(nameof(CESMonitor))]
	[TableName(nameof(CESMonitor))]
	[Unique.Lib.NPoco.PrimaryKey(nameof(GUID))]
	[ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Lib.NPoco.Column(nameof(GUID))]
		[Unique.Utilities.DTO.Reflection.Column(nameof(GUID))]
		public Guid GUID { get; set; }

		/// <summary>
		/// Nullable, so the column can hold no date; IsMatch treats two nulls as equal.
		/// </summary>
		[Unique.Lib.NPoco.Column("Last_Check_In_Date")]
		[Unique.Utilities.DTO.Reflection.Column("Last_Check_In_Date")]
		public DateTime? LastCheckInDate { get; set; }

		[Unique.Lib.NPoco.Column("Computer_Name")]
		[Unique.Utilities.DTO.Reflection.Column("Computer_Name")]
		public string ComputerName { get; set; }

		[Unique.Lib.NPoco.Column("CES_Version")]
		[Unique.Utilities.DTO.Reflection.Column("CES_Version")]
		public string CESVersion { get; set; }

		[Unique.Lib.NPoco.Column("Additional_Information")]
		[Unique.Utilities.DTO.Reflection.Column("Additional_Information")]
		public string AdditionalInformation { get; set; }

		/// <summary>
		/// MemberwiseClone gives a shallow copy; every property here is a value type or an
		/// immutable string.
		/// </summary>
		public DTOBasic Copy() {
            return (DTOBasic)MemberwiseClone();
        }
    } // DTOBasic
} // namespace
