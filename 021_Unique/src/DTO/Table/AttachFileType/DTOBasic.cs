using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities.DTO;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
// Warning: If put any Linq Extension methods in DTO Content, it will break NPoco's inherited mapper.
namespace Unique.DTO.Table.AttachFileType
{
	/// <summary>
	/// One AttachFileType row, keyed by GUID. Under ExplicitColumns, only properties with a Column
	/// attribute are mapped.
	/// </summary>
	[Serializable]
	[TableOrViewAttribute( "AttachFileType" )]
	[TableName( "AttachFileType" )]
	[Unique.Lib.NPoco.PrimaryKey( "GUID" )]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase,GUIDField
	{


		[Unique.Utilities.DTO.Reflection.PrimaryKey()]
		[Unique.Utilities.DTO.Reflection.Column( "GUID" )]
		[Unique.Lib.NPoco.Column( "GUID" )]
		public System.Guid GUID
		{get;set;}
		//
		[Unique.Utilities.DTO.Reflection.Column( "Extension" )]
		[Unique.Lib.NPoco.Column( "Extension" )]
		public string Extension
		{get;set;}
		//
		[Unique.Utilities.DTO.Reflection.Column( "Description" )]
		[Unique.Lib.NPoco.Column( "Description" )]
		public string Description
		{get;set;}
		//
		public  DTOBasic Copy()
		{
			// A shallow copy is enough, since GUID is a value type and the strings are immutable.
			return (DTOBasic) MemberwiseClone();
		}

	}//end class DTOBasic

}///end Namespace
