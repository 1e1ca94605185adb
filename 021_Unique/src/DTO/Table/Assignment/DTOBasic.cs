/*
 * Maps an Assignment row, keyed by GUID, to an object for both the reflection mapper and NPoco;
 * six optional Guid? links and an int sequence follow the key.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities.DTO;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
// Warning: If put any Linq Extension methods in DTO Content, it will break NPoco's inherited mapper.
namespace Unique.DTO.Table.Assignment
{
	/// <summary>
	/// ExplicitColumns makes NPoco map only properties that carry its Column attribute, so a new
	/// property without one is ignored when reading and writing.
	/// </summary>
	[Serializable]
	[TableOrViewAttribute( "Assignment" )]
	[TableName( "Assignment" )]
	[Unique.Lib.NPoco.PrimaryKey( "GUID" )]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase,GUIDField
	{


		/// <summary>
		/// Of all the columns only Connection_Sequence differs from its property name; each
		/// spelling must stay in step with SchemaDef and SchemaName.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.PrimaryKey()]
		[Unique.Utilities.DTO.Reflection.Column( "GUID" )]
		[Unique.Lib.NPoco.Column( "GUID" )]
		public System.Guid GUID
		{get;set;}
		//
		[Unique.Utilities.DTO.Reflection.Column( "SegmentGUID" )]
		[Unique.Lib.NPoco.Column( "SegmentGUID" )]
		public Nullable<System.Guid> SegmentGUID
		{get;set;}
		//
		[Unique.Utilities.DTO.Reflection.Column( "SetGUID" )]
		[Unique.Lib.NPoco.Column( "SetGUID" )]
		public Nullable<System.Guid> SetGUID
		{get;set;}
		//
		[Unique.Utilities.DTO.Reflection.Column( "CiscoSetGUID" )]
		[Unique.Lib.NPoco.Column( "CiscoSetGUID" )]
		public Nullable<System.Guid> CiscoSetGUID
		{get;set;}
		//
		[Unique.Utilities.DTO.Reflection.Column( "AS5300SetGUID" )]
		[Unique.Lib.NPoco.Column( "AS5300SetGUID" )]
		public Nullable<System.Guid> AS5300SetGUID
		{get;set;}
		//
		[Unique.Utilities.DTO.Reflection.Column( "StandardDirectoryGUID" )]
		[Unique.Lib.NPoco.Column( "StandardDirectoryGUID" )]
		public Nullable<System.Guid> StandardDirectoryGUID
		{get;set;}
		//
		[Unique.Utilities.DTO.Reflection.Column( "StandardSetGUID" )]
		[Unique.Lib.NPoco.Column( "StandardSetGUID" )]
		public Nullable<System.Guid> StandardSetGUID
		{get;set;}
		//
		[Unique.Utilities.DTO.Reflection.Column( "Connection_Sequence" )]
		[Unique.Lib.NPoco.Column( "Connection_Sequence" )]
		public int ConnectionSequence
		{get;set;}
		//
		public  DTOBasic Copy()
		{
			// Shallow copy: all eight properties are value types, so the copy can be changed
			// without touching the source.
			return (DTOBasic) MemberwiseClone();
		}

	}//end class DTOBasic

}///end Namespace
