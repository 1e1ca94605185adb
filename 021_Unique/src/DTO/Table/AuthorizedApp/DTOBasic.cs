using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities.DTO;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
// Warning: If put any Linq Extension methods in DTO Content, it will break NPoco's inherited mapper.
namespace Unique.DTO.Table.AuthorizedApp
{
	/// <summary>
	/// One AuthorizedApp row. With ExplicitColumns, NPoco maps only properties that carry a Column
	/// attribute.
	/// </summary>
	[Serializable]
	[TableOrViewAttribute( "AuthorizedApp" )]
	[TableName( "AuthorizedApp" )]
	[ExplicitColumns] 
	public class DTOBasic : IDTOBase,GUIDField
	{


		[Unique.Utilities.DTO.Reflection.Column( "GUID" )]
		[Unique.Lib.NPoco.Column( "GUID" )]
		public System.Guid GUID
		{get;set;}
		//
		[Unique.Utilities.DTO.Reflection.Column( "Name" )]
		[Unique.Lib.NPoco.Column( "Name" )]
		public string Name
		{get;set;}
		//
		[Unique.Utilities.DTO.Reflection.Column( "Authorized" )]
		[Unique.Lib.NPoco.Column( "Authorized" )]
		public bool Authorized
		{get;set;}
		//
		public  DTOBasic Copy()
		{
			// A shallow copy is enough here, since every field is a value type or an immutable
			// string.
			return (DTOBasic) MemberwiseClone();
		}

	}//end class DTOBasic

}///end Namespace
