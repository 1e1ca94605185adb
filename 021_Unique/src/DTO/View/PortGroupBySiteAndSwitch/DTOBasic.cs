/*
 * Maps one row of the PortGroupBySiteAndSwitch view onto a serializable object, one property per
 * column, with each column name bound through the Column attributes from
 * Unique.Utilities.DTO.Reflection. Copy returns a separate duplicate of a row.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.PortGroupBySiteAndSwitch
{
	[Serializable]
	[TableOrView("PortGroupBySiteAndSwitch")]
	public class DTOBasic : IDTOBase, GUIDField {
		#region local members
		#endregion

		#region GUID		 
		[Column("GUID")]
		public  System.Guid GUID {get;set;}
		#endregion
		#region Port_Group_Name		 
		[Column("Port_Group_Name")]
		public string PortGroupName {get;set;}
		#endregion
		#region SwitchGUID		 
		[Column("SwitchGUID")]
		public System.Guid SwitchGUID {get;set;}
		#endregion
		#region Description		 
		[Column("Description")]
		public string Description {get;set;}
		#endregion
		#region Card_Type		 
		[Column("Card_Type")]
		public byte CardType {get;set;}
		#endregion
		#region Multi_Mode_Service_Type		 
		[Column("Multi_Mode_Service_Type")]
		public byte MultiModeServiceType {get;set;}
		#endregion
		#region SiteGUID		 
		[Column("SiteGUID")]
		public System.Guid SiteGUID {get;set;}
		#endregion

		/// <summary>
		/// MemberwiseClone is shallow, but every field here is a value type or an immutable string,
		/// so changing the copy's properties leaves the original untouched.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}
}
