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
	[PrimaryKey( "GUID" )]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase,GUIDField
	{


		[PrimaryKeyAttribute()]
		[ColumnAttribute( "GUID" )]
		[Column( "GUID" )]
		public System.Guid GUID
		{get;set;}
		//
		[ColumnAttribute( "Extension" )]
		[Column( "Extension" )]
		public string Extension
		{get;set;}
		//
		[ColumnAttribute( "Description" )]
		[Column( "Description" )]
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
