using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities.DTO;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
// Warning: If put any Linq Extension methods in DTO Content, it will break NPoco's inherited mapper.
namespace Unique.DTO.Table.AuthorizationCodeDeleted
{
	/// <summary>
	/// One AuthorizationCodeDeleted row, keyed by GUID. With ExplicitColumns, NPoco maps only
	/// properties that carry a Column attribute, so a new property without one is never read or
	/// written. Nullable properties stand for columns that may hold NULL. DeleteDate is a plain
	/// DateTime and has no value to hold NULL.
	/// </summary>
	[Serializable]
	[TableOrViewAttribute( "AuthorizationCodeDeleted" )]
	[TableName( "AuthorizationCodeDeleted" )]
	[PrimaryKey( "GUID" )]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase,GUIDField
	{


		/// <summary>
		/// The class-level PrimaryKey and this attribute both mark GUID; keep them on the same
		/// column.
		/// </summary>
		[PrimaryKeyAttribute()]
		[ColumnAttribute( "GUID" )]
		[Column( "GUID" )]
		public System.Guid GUID
		{get;set;}
		//
		[ColumnAttribute( "Authorization_Code" )]
		[Column( "Authorization_Code" )]
		public string AuthorizationCode
		{get;set;}
		//
		[ColumnAttribute( "Switch_Name" )]
		[Column( "Switch_Name" )]
		public string SwitchName
		{get;set;}
		//
		[ColumnAttribute( "Account_Number" )]
		[Column( "Account_Number" )]
		public string AccountNumber
		{get;set;}
		//
		[ColumnAttribute( "Organization" )]
		[Column( "Organization" )]
		public string Organization
		{get;set;}
		//
		[ColumnAttribute( "Subscriber" )]
		[Column( "Subscriber" )]
		public string Subscriber
		{get;set;}
		//
		[ColumnAttribute( "Class_Of_Service_Name" )]
		[Column( "Class_Of_Service_Name" )]
		public string ClassOfServiceName
		{get;set;}
		//
		[ColumnAttribute( "Class_Of_Restriction_Name" )]
		[Column( "Class_Of_Restriction_Name" )]
		public string ClassOfRestrictionName
		{get;set;}
		//
		[ColumnAttribute( "Class_Of_Service" )]
		[Column( "Class_Of_Service" )]
		public string ClassOfService
		{get;set;}
		//
		[ColumnAttribute( "Class_Of_Restriction" )]
		[Column( "Class_Of_Restriction" )]
		public string ClassOfRestriction
		{get;set;}
		//
		[ColumnAttribute( "Months_Before_Reuse" )]
		[Column( "Months_Before_Reuse" )]
		public Nullable<int> MonthsBeforeReuse
		{get;set;}
		//
		[ColumnAttribute( "Expiration_Date" )]
		[Column( "Expiration_Date" )]
		public DateTime? ExpirationDate
		{get;set;}
		//
		[ColumnAttribute( "Miscellaneous_1" )]
		[Column( "Miscellaneous_1" )]
		public string Miscellaneous1
		{get;set;}
		//
		[ColumnAttribute( "Miscellaneous_2" )]
		[Column( "Miscellaneous_2" )]
		public string Miscellaneous2
		{get;set;}
		//
		[ColumnAttribute( "Miscellaneous_3" )]
		[Column( "Miscellaneous_3" )]
		public string Miscellaneous3
		{get;set;}
		//
		[ColumnAttribute( "Miscellaneous_4" )]
		[Column( "Miscellaneous_4" )]
		public string Miscellaneous4
		{get;set;}
		//
		[ColumnAttribute( "Miscellaneous_5" )]
		[Column( "Miscellaneous_5" )]
		public string Miscellaneous5
		{get;set;}
		//
		[ColumnAttribute( "Sent_To_Switch" )]
		[Column( "Sent_To_Switch" )]
		public Nullable<bool> SentToSwitch
		{get;set;}
		//
		[ColumnAttribute( "Withdraw_From_Switch" )]
		[Column( "Withdraw_From_Switch" )]
		public Nullable<bool> WithdrawFromSwitch
		{get;set;}
		//
		[ColumnAttribute( "User_Name" )]
		[Column( "User_Name" )]
		public string UserName
		{get;set;}
		//
		[ColumnAttribute( "Delete_Date" )]
		[Column( "Delete_Date" )]
		public DateTime DeleteDate
		{get;set;}
		//
		public  DTOBasic Copy()
		{
			// A shallow copy is enough here. Every property is a value type, a nullable value type
			// or an immutable string, so the copy shares nothing that can be changed through the
			// original.
			return (DTOBasic) MemberwiseClone();
		}

	}//end class DTOBasic

}///end Namespace
