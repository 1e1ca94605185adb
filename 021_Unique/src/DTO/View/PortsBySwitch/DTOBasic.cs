/*
 * Maps a row of the PortsBySwitch view onto DTOBasic for both the reflection-based mapper and
 * NPoco. The row carries the port group and switch keys, plus Start_Option and the Bad flag. Query
 * exposes CommonQuery over this type, and Copy returns a detached duplicate.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
namespace Unique.DTO.View.PortsBySwitch
{
	[Serializable]
	[TableOrView("PortsBySwitch")]
	[Unique.Lib.NPoco.TableName("PortsBySwitch")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField {
		#region local members
		#endregion

		#region GUID		 
		/// <summary>
		/// Column is fully qualified because both imported namespaces declare it; the two names on
		/// each property must stay identical.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public  System.Guid GUID {get;set;}
		#endregion
		#region PortGroupGUID		 
		[Unique.Utilities.DTO.Reflection.Column("PortGroupGUID")]
		[Unique.Lib.NPoco.Column("PortGroupGUID")]
		public  System.Guid PortGroupGUID {get;set;}
		#endregion
		#region Port_Name		 
		[Unique.Utilities.DTO.Reflection.Column("Port_Name")]
		[Unique.Lib.NPoco.Column("Port_Name")]
		public string PortName {get;set;}
		#endregion
		#region Card_Type		 
		[Unique.Utilities.DTO.Reflection.Column("Card_Type")]
		[Unique.Lib.NPoco.Column("Card_Type")]
		public byte CardType {get;set;}
		#endregion
		#region SwitchGUID		 
		[Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
		[Unique.Lib.NPoco.Column("SwitchGUID")]
		public System.Guid SwitchGUID {get;set;}
		#endregion
		#region Start_Option		 
		/// <summary>
		/// StartOption is a byte, so only values from 0 to 255 fit.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Start_Option")]
		[Unique.Lib.NPoco.Column("Start_Option")]
		public byte StartOption {get;set;}
		#endregion
		#region Bad		 
		[Unique.Utilities.DTO.Reflection.Column("Bad")]
		[Unique.Lib.NPoco.Column("Bad")]
		public bool Bad {get;set;}
		#endregion

		/// <summary>
		/// This is a shallow copy, but all fields are value types or immutable strings, so edits to
		/// one object never reach the other.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}
	
	public class Query :
		CommonQuery<DTOBasic>	{
	}
}
