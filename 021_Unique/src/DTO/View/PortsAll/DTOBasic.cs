/*
 * Maps a row of the PortsAll view onto DTOBasic for two mappers at once. Every property carries
 * both the reflection Column attribute and the NPoco Column attribute, so the two names on each
 * property must agree. Query binds the shared CommonQuery to this type.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
namespace Unique.DTO.View.PortsAll
{
	[Serializable]
	[TableOrView("PortsAll")]
	[Unique.Lib.NPoco.TableName("PortsAll")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField {
		#region local members
		#endregion

		#region GUID		 
		/// <summary>
		/// Both imported namespaces define Column, so the attribute names are fully qualified; an
		/// unqualified Column would be ambiguous and would not compile.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public  System.Guid GUID {get;set;}
		#endregion
		#region SwitchGUID		 
		[Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
		[Unique.Lib.NPoco.Column("SwitchGUID")]
		public System.Guid SwitchGUID {get;set;}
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

		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}

	public class Query :
		CommonQuery<DTOBasic>	{
	}
}
