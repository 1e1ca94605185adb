/*
 * Maps one row of AuthorizationCodeDeleted to an object, keyed by GUID, with each of its
 * twenty-one properties tagged for both the reflection mapper and NPoco under the same column
 * name. Most fields are strings; MonthsBeforeReuse, ExpirationDate, SentToSwitch and
 * WithdrawFromSwitch are nullable, while DeleteDate is a required DateTime. Compare.IsMatch checks
 * every property, and SchemaDef and SchemaName list the same column names.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities.DTO;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
// Warning: If put any Linq Extension methods in DTO Content, it will break NPoco's inherited mapper.
namespace Unique.DTO.Table.AuthorizationCodeDeleted
{
	/// <summary>
	/// ExplicitColumns tells NPoco to map only properties with its Column attribute; a property
	/// added without one is neither read nor written by NPoco. The same column string appears in
	/// both attributes on a property and must change in both.
	/// </summary>
	[Serializable]
	[TableOrViewAttribute( "AuthorizationCodeDeleted" )]
	[TableName( "AuthorizationCodeDeleted" )]
	[Unique.Lib.NPoco.PrimaryKey( "GUID" )]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase,GUIDField
	{


		/// <summary>
		/// GUID is the primary key for both mappers. Column names set words apart with underscores,
		/// for example Authorization_Code for AuthorizationCode and Miscellaneous_1 for
		/// Miscellaneous1, so SQL written by hand must use the column form. DeleteDate is not
		/// nullable, so a DTO created without setting it holds DateTime.MinValue.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.PrimaryKey()]
		[Unique.Utilities.DTO.Reflection.Column( "GUID" )]
		[Unique.Lib.NPoco.Column( "GUID" )]
		public System.Guid GUID
		{get;set;}
		//
		[Unique.Utilities.DTO.Reflection.Column( "Authorization_Code" )]
		[Unique.Lib.NPoco.Column( "Authorization_Code" )]
		public string AuthorizationCode
		{get;set;}
		//
		[Unique.Utilities.DTO.Reflection.Column( "Switch_Name" )]
		[Unique.Lib.NPoco.Column( "Switch_Name" )]
		public string SwitchName
		{get;set;}
		//
		[Unique.Utilities.DTO.Reflection.Column( "Account_Number" )]
		[Unique.Lib.NPoco.Column( "Account_Number" )]
		public string AccountNumber
		{get;set;}
		//
		[Unique.Utilities.DTO.Reflection.Column( "Organization" )]
		[Unique.Lib.NPoco.Column( "Organization" )]
		public string Organization
		{get;set;}
		//
		[Unique.Utilities.DTO.Reflection.Column( "Subscriber" )]
		[Unique.Lib.NPoco.Column( "Subscriber" )]
		public string Subscriber
		{get;set;}
		//
		[Unique.Utilities.DTO.Reflection.Column( "Class_Of_Service_Name" )]
		[Unique.Lib.NPoco.Column( "Class_Of_Service_Name" )]
		public string ClassOfServiceName
		{get;set;}
		//
		[Unique.Utilities.DTO.Reflection.Column( "Class_Of_Restriction_Name" )]
		[Unique.Lib.NPoco.Column( "Class_Of_Restriction_Name" )]
		public string ClassOfRestrictionName
		{get;set;}
		//
		[Unique.Utilities.DTO.Reflection.Column( "Class_Of_Service" )]
		[Unique.Lib.NPoco.Column( "Class_Of_Service" )]
		public string ClassOfService
		{get;set;}
		//
		[Unique.Utilities.DTO.Reflection.Column( "Class_Of_Restriction" )]
		[Unique.Lib.NPoco.Column( "Class_Of_Restriction" )]
		public string ClassOfRestriction
		{get;set;}
		//
		[Unique.Utilities.DTO.Reflection.Column( "Months_Before_Reuse" )]
		[Unique.Lib.NPoco.Column( "Months_Before_Reuse" )]
		public Nullable<int> MonthsBeforeReuse
		{get;set;}
		//
		[Unique.Utilities.DTO.Reflection.Column( "Expiration_Date" )]
		[Unique.Lib.NPoco.Column( "Expiration_Date" )]
		public DateTime? ExpirationDate
		{get;set;}
		//
		[Unique.Utilities.DTO.Reflection.Column( "Miscellaneous_1" )]
		[Unique.Lib.NPoco.Column( "Miscellaneous_1" )]
		public string Miscellaneous1
		{get;set;}
		//
		[Unique.Utilities.DTO.Reflection.Column( "Miscellaneous_2" )]
		[Unique.Lib.NPoco.Column( "Miscellaneous_2" )]
		public string Miscellaneous2
		{get;set;}
		//
		[Unique.Utilities.DTO.Reflection.Column( "Miscellaneous_3" )]
		[Unique.Lib.NPoco.Column( "Miscellaneous_3" )]
		public string Miscellaneous3
		{get;set;}
		//
		[Unique.Utilities.DTO.Reflection.Column( "Miscellaneous_4" )]
		[Unique.Lib.NPoco.Column( "Miscellaneous_4" )]
		public string Miscellaneous4
		{get;set;}
		//
		[Unique.Utilities.DTO.Reflection.Column( "Miscellaneous_5" )]
		[Unique.Lib.NPoco.Column( "Miscellaneous_5" )]
		public string Miscellaneous5
		{get;set;}
		//
		[Unique.Utilities.DTO.Reflection.Column( "Sent_To_Switch" )]
		[Unique.Lib.NPoco.Column( "Sent_To_Switch" )]
		public Nullable<bool> SentToSwitch
		{get;set;}
		//
		[Unique.Utilities.DTO.Reflection.Column( "Withdraw_From_Switch" )]
		[Unique.Lib.NPoco.Column( "Withdraw_From_Switch" )]
		public Nullable<bool> WithdrawFromSwitch
		{get;set;}
		//
		[Unique.Utilities.DTO.Reflection.Column( "User_Name" )]
		[Unique.Lib.NPoco.Column( "User_Name" )]
		public string UserName
		{get;set;}
		//
		[Unique.Utilities.DTO.Reflection.Column( "Delete_Date" )]
		[Unique.Lib.NPoco.Column( "Delete_Date" )]
		public DateTime DeleteDate
		{get;set;}
		//
		public  DTOBasic Copy()
		{
			// MemberwiseClone makes a shallow copy; since every property is a string or a value
			// type, changing the copy's properties leaves the original untouched.
			return (DTOBasic) MemberwiseClone();
		}

	}//end class DTOBasic

}///end Namespace
