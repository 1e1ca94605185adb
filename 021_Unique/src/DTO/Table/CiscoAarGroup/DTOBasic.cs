/*
 * Row type for CiscoAarGroup, keyed on GUID. It links a SwitchGUID to an AAR_Group string through
 * parallel NPoco and Unique.Utilities.DTO.Reflection attributes.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.CiscoAarGroup
{
    ///<summary>
    ///Table DAO : <c>CiscoAarGroup</c>
    ///</summary>
    [Serializable]
	[TableOrView(nameof(CiscoAarGroup))]
	[TableName(nameof(CiscoAarGroup))]
	[Unique.Lib.NPoco.PrimaryKey(nameof(GUID))]
	[ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Lib.NPoco.Column(nameof(GUID))]
		[Unique.Utilities.DTO.Reflection.Column(nameof(GUID))]
		public Guid GUID { get; set; }

		[Unique.Lib.NPoco.Column(nameof(SwitchGUID))]
		[Unique.Utilities.DTO.Reflection.Column(nameof(SwitchGUID))]
		public Guid SwitchGUID { get; set; }

		/// <summary>
		/// The property AARGroup maps to the column AAR_Group.
		/// </summary>
		[Unique.Lib.NPoco.Column("AAR_Group")]
		[Unique.Utilities.DTO.Reflection.Column("AAR_Group")]
		public string AARGroup { get; set; }

		/// <summary>
		/// Shallow copy via MemberwiseClone; the string is shared, but strings are immutable.
		/// </summary>
		public DTOBasic Copy() {
            return (DTOBasic)MemberwiseClone();
        }
    } // DTOBasic
} // namespace
