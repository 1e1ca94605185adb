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
	[PrimaryKey(nameof(GUID))]
	[ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
		[PrimaryKey]
		[Column(nameof(GUID))]
		[ColumnAttribute(nameof(GUID))]
		public Guid GUID { get; set; }

		/// <summary>
		/// Nullable, so null stays distinct from DateTime.MinValue. The column name differs from
		/// the property name.
		/// </summary>
		[Column("Last_Check_In_Date")]
		[ColumnAttribute("Last_Check_In_Date")]
		public DateTime? LastCheckInDate { get; set; }

		[Column("Computer_Name")]
		[ColumnAttribute("Computer_Name")]
		public string ComputerName { get; set; }

		[Column("CES_Version")]
		[ColumnAttribute("CES_Version")]
		public string CESVersion { get; set; }

		[Column("Additional_Information")]
		[ColumnAttribute("Additional_Information")]
		public string AdditionalInformation { get; set; }

		/// <summary>
		/// Shallow copy: the DateTime? is copied by value and the strings are shared.
		/// </summary>
		public DTOBasic Copy() {
            return (DTOBasic)MemberwiseClone();
        }
    } // DTOBasic
} // namespace
