/*
 * Maps one AS5300APICache row to an object for two mappers at once: each property carries a
 * reflection column attribute and an NPoco column attribute with the same column name.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities.DTO;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
// Warning: If put any Linq Extension methods in DTO Content, it will break NPoco's inherited mapper.
namespace Unique.DTO.Table.AS5300APICache
{
	[Serializable]
	[TableOrViewAttribute( "AS5300APICache" )]
	[TableName( "AS5300APICache" )]
	[Unique.Lib.NPoco.PrimaryKey( "GUID" )]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase,GUIDField
	{


		/// <summary>
		/// GUID is the key for both mappers; the column strings on every property must match those
		/// in SchemaDef and SchemaName.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.PrimaryKey()]
		[Unique.Utilities.DTO.Reflection.Column( "GUID" )]
		[Unique.Lib.NPoco.Column( "GUID" )]
		public System.Guid GUID
		{get;set;}
		//
		[Unique.Utilities.DTO.Reflection.Column( "Last_Sync_Time" )]
		[Unique.Lib.NPoco.Column( "Last_Sync_Time" )]
		public DateTime LastSyncTime
		{get;set;}
		//
		[Unique.Utilities.DTO.Reflection.Column( "JSONObjectData" )]
		[Unique.Lib.NPoco.Column( "JSONObjectData" )]
		public string JSONObjectData
		{get;set;}
		//
		[Unique.Utilities.DTO.Reflection.Column( "Last_Compare_Time" )]
		[Unique.Lib.NPoco.Column( "Last_Compare_Time" )]
		public DateTime LastCompareTime
		{get;set;}
		//
		public  DTOBasic Copy()
		{
			// MemberwiseClone makes a shallow copy; every property is a value type or a string, so
			// setting a property on the copy leaves the original unchanged.
			return (DTOBasic) MemberwiseClone();
		}

	}//end class DTOBasic

}///end Namespace
