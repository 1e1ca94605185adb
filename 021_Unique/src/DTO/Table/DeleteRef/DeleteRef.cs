/*
 * Maps the DeleteRef table. SchemaDef and SchemaName expose its table and column names, DTOBasic
 * is the row object mapped by both the reflection helpers and NPoco, Compare tests two rows for
 * equal values, and Query returns a table query helper bound to DTOBasic and SchemaName.
 * VersionStamp is handled apart from the other columns: NPoco treats it as a row version, the
 * reflection layer marks it not updateable, and Compare leaves it out. Column names are repeated
 * in the constants, in the Fn methods and in the attributes, and all three must agree.
 */
using System;

using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.DeleteRef
{
	public class SchemaDef
	{
		 public const string TableOrViewName="DeleteRef";
		 public const string FdGUID="GUID";
		 public const string FdUserName="UserName";
		 public const string FdDeleteData="DeleteData";
		 public const string FdDeleteStartDate="DeleteStartDate";
		 public const string FdDeleteConfirmDate="DeleteConfirmDate";
		 public const string FdDeleteFinishDate="DeleteFinishDate";
		 public const string FdDeleteStatus="DeleteStatus";
		 public const string FdBulkDeleteGUID="BulkDeleteGUID";
		 public const string FdMessage="Message";
		 public const string FdVersionStamp="VersionStamp";
	}

    /// <summary>
    /// Column names here have no underscores, so FnDeleteStatus(true) returns
    /// "DeleteRef.DeleteStatus", and false or no argument returns "DeleteStatus".
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName() { return("DeleteRef"); }	
		 public string FnGUID(bool includeTableName=false) 
		 {
			 string result="GUID";
			 if (includeTableName) {result="DeleteRef."+result;}
			 return(result);
		 }
		 public string FnUserName(bool includeTableName=false) 
		 {
			 string result="UserName";
			 if (includeTableName) {result="DeleteRef."+result;}
			 return(result);
		 }
		 public string FnDeleteData(bool includeTableName=false) 
		 {
			 string result="DeleteData";
			 if (includeTableName) {result="DeleteRef."+result;}
			 return(result);
		 }
		 public string FnDeleteStartDate(bool includeTableName=false) 
		 {
			 string result="DeleteStartDate";
			 if (includeTableName) {result="DeleteRef."+result;}
			 return(result);
		 }
		 public string FnDeleteConfirmDate(bool includeTableName=false) 
		 {
			 string result="DeleteConfirmDate";
			 if (includeTableName) {result="DeleteRef."+result;}
			 return(result);
		 }
		 public string FnDeleteFinishDate(bool includeTableName=false) 
		 {
			 string result="DeleteFinishDate";
			 if (includeTableName) {result="DeleteRef."+result;}
			 return(result);
		 }
		 public string FnDeleteStatus(bool includeTableName=false) 
		 {
			 string result="DeleteStatus";
			 if (includeTableName) {result="DeleteRef."+result;}
			 return(result);
		 }
		 public string FnBulkDeleteGUID(bool includeTableName=false) 
		 {
			 string result="BulkDeleteGUID";
			 if (includeTableName) {result="DeleteRef."+result;}
			 return(result);
		 }
		 public string FnMessage(bool includeTableName=false) 
		 {
			 string result="Message";
			 if (includeTableName) {result="DeleteRef."+result;}
			 return(result);
		 }
		 public string FnVersionStamp(bool includeTableName=false) 
		 {
			 string result="VersionStamp";
			 if (includeTableName) {result="DeleteRef."+result;}
			 return(result);
		 }
	}

	[Serializable]
	[Unique.Utilities.DTO.Reflection.TableOrView("DeleteRef")]
	[Unique.Lib.NPoco.TableName("DeleteRef")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase,Unique.CoreBase.DTO.GUIDField
	{
		#region IDTOBase Members and Constructor
		
		 [Unique.Utilities.DTO.Reflection.PrimaryKey]
		 [Unique.Utilities.DTO.Reflection.Column("GUID")]
		 [Unique.Lib.NPoco.Column("GUID")]
		 public Guid GUID{get;set;}

		 [Unique.Utilities.DTO.Reflection.Column("UserName")]
		 [Unique.Lib.NPoco.Column("UserName")]
		 public string UserName{get;set;}

		 [Unique.Utilities.DTO.Reflection.Column("DeleteData")]
		 [Unique.Lib.NPoco.Column("DeleteData")]
		 public string DeleteData{get;set;}

		 /// <summary>
		 /// DeleteStartDate is a non-nullable DateTime, so a row built without setting it carries
		 /// DateTime.MinValue. The confirm and finish dates below may be null.
		 /// </summary>
		 [Unique.Utilities.DTO.Reflection.Column("DeleteStartDate")]
		 [Unique.Lib.NPoco.Column("DeleteStartDate")]
		 public DateTime DeleteStartDate{get;set;}

		 [Unique.Utilities.DTO.Reflection.Column("DeleteConfirmDate")]
		 [Unique.Lib.NPoco.Column("DeleteConfirmDate")]
		 public DateTime? DeleteConfirmDate{get;set;}

		 [Unique.Utilities.DTO.Reflection.Column("DeleteFinishDate")]
		 [Unique.Lib.NPoco.Column("DeleteFinishDate")]
		 public DateTime? DeleteFinishDate{get;set;}

		 /// <summary>
		 /// A non-nullable byte, so a new object starts with status 0.
		 /// </summary>
		 [Unique.Utilities.DTO.Reflection.Column("DeleteStatus")]
		 [Unique.Lib.NPoco.Column("DeleteStatus")]
		 public byte DeleteStatus{get;set;}

		 /// <summary>
		 /// Nullable, so a row can hold null here. Compare treats two nulls as equal.
		 /// </summary>
		 [Unique.Utilities.DTO.Reflection.Column("BulkDeleteGUID")]
		 [Unique.Lib.NPoco.Column("BulkDeleteGUID")]
		 public Guid? BulkDeleteGUID{get;set;}

		 [Unique.Utilities.DTO.Reflection.Column("Message")]
		 [Unique.Lib.NPoco.Column("Message")]
		 public string Message{get;set;}

		 /// <summary>
		 /// NPoco uses this RowVersion column to detect concurrent changes on update. NotUpdateable
		 /// keeps the reflection layer from writing the value back.
		 /// </summary>
		 [Unique.Utilities.DTO.Reflection.Column("VersionStamp")]
		 [Unique.Utilities.DTO.Reflection.NotUpdateable]
		 [Unique.Lib.NPoco.VersionColumn("VersionStamp", Unique.Lib.NPoco.VersionColumnType.RowVersion)]
		 public long VersionStamp{get;set;}

		 public DTOBasic Copy()
		{
			 return (DTOBasic)MemberwiseClone();
		}

		#endregion
	}

	public class Compare
	{
		/// <summary>
		/// Properties are compared in declaration order, and the first difference returns false.
		/// VersionStamp is not compared, so two rows that differ only in version stamp still match.
		/// DateTime comparison uses ticks, and nullable dates match only when both are null or both
		/// hold the same value. Neither argument may be null.
		/// </summary>
		public static bool IsMatch(DTOBasic first,DTOBasic second)
		{
			if (first.GUID!=second.GUID)
				return(false);
			if (first.UserName!=second.UserName)
				return(false);
			if (first.DeleteData!=second.DeleteData)
				return(false);
			if (first.DeleteStartDate!=second.DeleteStartDate)
				return(false);
			if (first.DeleteConfirmDate!=second.DeleteConfirmDate)
				return(false);
			if (first.DeleteFinishDate!=second.DeleteFinishDate)
				return(false);
			if (first.DeleteStatus!=second.DeleteStatus)
				return(false);
			if (first.BulkDeleteGUID!=second.BulkDeleteGUID)
				return(false);
			if (first.Message!=second.Message)
				return(false);
			return(true);
		}
	}

	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery <DTOBasic>
	{
		/// <summary>
		/// Builds a new helper on every call, and nothing is cached.
		/// </summary>
		new public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic,SchemaName> GetHelper()
		{
			 return(new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic,SchemaName>());
		}
	}
	
}
