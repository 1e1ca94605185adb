/*
 * Maps one row of the PreventiveMaintenanceJobAS5300 view onto DTOBasic. The row holds two keys,
 * then site, organization, switch and number details, a person's name and e-mail, the AS5300_Port
 * and pickup-group fields, five misc text fields and a Publishing byte. Each property is bound to
 * its column for both the reflection-based mapper and NPoco, so the two names on it must match.
 * Query exposes CommonQuery over this type, and Copy duplicates a row.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
namespace Unique.DTO.View.PreventiveMaintenanceJobAS5300
{
	[Serializable]
	[TableOrView("PreventiveMaintenanceJobAS5300")]
	[Unique.Lib.NPoco.TableName("PreventiveMaintenanceJobAS5300")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField {
		#region local members
		#endregion
		#region GUID		 
		/// <summary>
		/// Column is fully qualified because both imported namespaces declare an attribute of that
		/// name.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public  System.Guid GUID {get;set;}
		#endregion
		#region PreventiveMaintenanceJobGUID		 
		/// <summary>
		/// A second Guid alongside GUID; being a non-nullable Guid, it reads Guid.Empty until set.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("PreventiveMaintenanceJobGUID")]
		[Unique.Lib.NPoco.Column("PreventiveMaintenanceJobGUID")]
		public  System.Guid PreventiveMaintenanceJobGUID {get;set;}
		#endregion
		#region Site		 
		[Unique.Utilities.DTO.Reflection.Column("Site")]
		[Unique.Lib.NPoco.Column("Site")]
		public string Site {get;set;}
		#endregion
		#region Organization_Name		 
		[Unique.Utilities.DTO.Reflection.Column("Organization_Name")]
		[Unique.Lib.NPoco.Column("Organization_Name")]
		public string OrganizationName {get;set;}
		#endregion
		#region Switch_Name		 
		[Unique.Utilities.DTO.Reflection.Column("Switch_Name")]
		[Unique.Lib.NPoco.Column("Switch_Name")]
		public string SwitchName {get;set;}
		#endregion
		#region Directory_Number		 
		[Unique.Utilities.DTO.Reflection.Column("Directory_Number")]
		[Unique.Lib.NPoco.Column("Directory_Number")]
		public string DirectoryNumber {get;set;}
		#endregion
		#region Domain		 
		[Unique.Utilities.DTO.Reflection.Column("Domain")]
		[Unique.Lib.NPoco.Column("Domain")]
		public string Domain {get;set;}
		#endregion
		#region Type		 
		/// <summary>
		/// Inside this class the simple name Type resolves to this property, so any System.Type
		/// reference in a member here must be written fully qualified.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Type")]
		[Unique.Lib.NPoco.Column("Type")]
		public string Type {get;set;}
		#endregion
		#region User_Directory_Number		 
		[Unique.Utilities.DTO.Reflection.Column("User_Directory_Number")]
		[Unique.Lib.NPoco.Column("User_Directory_Number")]
		public string UserDirectoryNumber {get;set;}
		#endregion
		#region First_Name		 
		[Unique.Utilities.DTO.Reflection.Column("First_Name")]
		[Unique.Lib.NPoco.Column("First_Name")]
		public string FirstName {get;set;}
		#endregion
		#region Last_Name		 
		[Unique.Utilities.DTO.Reflection.Column("Last_Name")]
		[Unique.Lib.NPoco.Column("Last_Name")]
		public string LastName {get;set;}
		#endregion
		#region EMail_Address		 
		/// <summary>
		/// The column is spelled EMail_Address with a capital M, while the property drops the
		/// underscore; the attribute string, not the property name, names the column.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("EMail_Address")]
		[Unique.Lib.NPoco.Column("EMail_Address")]
		public string EMailAddress {get;set;}
		#endregion
		#region AS5300_Port		 
		[Unique.Utilities.DTO.Reflection.Column("AS5300_Port")]
		[Unique.Lib.NPoco.Column("AS5300_Port")]
		public string AS5300Port {get;set;}
		#endregion
		#region AS5300_Call_Pickup_Group		 
		[Unique.Utilities.DTO.Reflection.Column("AS5300_Call_Pickup_Group")]
		[Unique.Lib.NPoco.Column("AS5300_Call_Pickup_Group")]
		public string AS5300CallPickupGroup {get;set;}
		#endregion
		#region AS5300_Misc_1		 
		/// <summary>
		/// These misc columns are numbered without padding, from AS5300_Misc_1 to AS5300_Misc_5.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("AS5300_Misc_1")]
		[Unique.Lib.NPoco.Column("AS5300_Misc_1")]
		public string AS5300Misc1 {get;set;}
		#endregion
		#region AS5300_Misc_2		 
		[Unique.Utilities.DTO.Reflection.Column("AS5300_Misc_2")]
		[Unique.Lib.NPoco.Column("AS5300_Misc_2")]
		public string AS5300Misc2 {get;set;}
		#endregion
		#region AS5300_Misc_3		 
		[Unique.Utilities.DTO.Reflection.Column("AS5300_Misc_3")]
		[Unique.Lib.NPoco.Column("AS5300_Misc_3")]
		public string AS5300Misc3 {get;set;}
		#endregion
		#region AS5300_Misc_4		 
		[Unique.Utilities.DTO.Reflection.Column("AS5300_Misc_4")]
		[Unique.Lib.NPoco.Column("AS5300_Misc_4")]
		public string AS5300Misc4 {get;set;}
		#endregion
		#region AS5300_Misc_5		 
		[Unique.Utilities.DTO.Reflection.Column("AS5300_Misc_5")]
		[Unique.Lib.NPoco.Column("AS5300_Misc_5")]
		public string AS5300Misc5 {get;set;}
		#endregion
		#region Publishing		 
		/// <summary>
		/// Publishing is a byte rather than a bool, so it can carry any value from 0 to 255.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Publishing")]
		[Unique.Lib.NPoco.Column("Publishing")]
		public byte Publishing {get;set;}
		#endregion

		/// <summary>
		/// MemberwiseClone makes a shallow copy; with only Guid, byte and string fields, the
		/// duplicate shares nothing that can be changed in place.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}

	/// <summary>
	/// Query adds no members of its own; all of its behaviour comes from CommonQuery closed over
	/// this DTOBasic.
	/// </summary>
	public class Query :
		CommonQuery<DTOBasic>	{
	}
}
