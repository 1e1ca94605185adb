/*
 * Maps one UserSiteAssociation row to three Guid properties for two mappers. The NPoco attributes
 * and the in-house reflection attributes name the same columns. Because of ExplicitColumns, NPoco
 * maps only the properties that carry its Column attribute.
 */
using System;
using System.ComponentModel.DataAnnotations;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;


namespace Unique.DTO.Table.UserSiteAssociation
{
	[Serializable]
	[TableOrView("UserSiteAssociation")]
	[TableName("UserSiteAssociation")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[ExplicitColumns]
	public class DTOBasic: IDTOBase, GUIDField
	{
		#region Fields 

		/// <summary>
		/// GUID
		/// </summary>
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }
		
		/// <summary>
		/// UserGUID
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("UserGUID")]
		[Unique.Lib.NPoco.Column("UserGUID")]
		public Guid UserGUID { get; set; }
		
		/// <summary>
		/// SiteGUID
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
		[Unique.Lib.NPoco.Column("SiteGUID")]
		public Guid SiteGUID { get; set; }
		
		
		#endregion
	
		#region Default Methods
		
		/// <summary>
		/// MemberwiseClone makes a shallow copy. That copy is fully independent here, because all
		/// three properties are Guid values.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
		#endregion
	}
}
