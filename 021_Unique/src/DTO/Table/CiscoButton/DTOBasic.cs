/*
 * Maps one button row to a serializable object keyed on GUID, linking a phone GUID and a directory
 * GUID with a button number, registration status text and an Unassigned flag; each column name
 * comes from one SchemaDef constant used by both attribute sets.
 */
using Unique.Lib.NPoco;
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.CiscoButton
{
	[Serializable()]
	[TableOrView("CiscoButton")]
	[TableName("CiscoButton")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		#region Table property

		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
		public Guid GUID {get; set;}

		/// <summary>
		/// Stored in column Button_Number; a new object holds 0 here until assigned.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdButtonNumber)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdButtonNumber)]
		public int ButtonNumber {get; set;}

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCiscoPhoneGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdCiscoPhoneGUID)]
		public Guid CiscoPhoneGUID {get; set;}

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCiscoDirectoryGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdCiscoDirectoryGUID)]
		public Guid CiscoDirectoryGUID {get; set;}

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdLineRegistrationStatus)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdLineRegistrationStatus)]
		public string LineRegistrationStatus {get; set;}

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdUnassigned)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdUnassigned)]
		public bool Unassigned {get; set;}

		#endregion

		#region Method

		/// <summary>
		/// Shallow copy; every property is a value type or an immutable string, so the copy shares
		/// nothing that can change.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic) MemberwiseClone();
		}
		#endregion
	}
}
