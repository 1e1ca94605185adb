/*
 * Describes the BillingAccountFutureStatus view for data access. SchemaDef and SchemaName give its
 * column names as constants and as strings that can be qualified with the view name. DTOBasic is
 * the row object whose properties are bound to those same columns through Column attributes. Query
 * ties the row type to the shared CommonQuery base and adds nothing of its own.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
using System;

namespace Unique.DTO.View.BillingAccountFutureStatus
{
public class SchemaDef
{
	public const string TableOrViewName = "BillingAccountFutureStatus";
	/// <summary>
	/// GUID1 and GUID are two separate identifier columns. In DTOBasic, GUID1 is nullable while
	/// GUID is not.
	/// </summary>
	public const string FdGUID1 = "GUID1";
	public const string FdGUID = "GUID";
	public const string FdUserGUID = "UserGUID";
	public const string FdBillingAccountGUID = "BillingAccountGUID";
	public const string FdStatus = "Status";
	public const string FdDateRequested = "Date_Requested";
	public const string FdAccountStatusChangeTypeGUID = "AccountStatusChangeTypeGUID";
	public const string FdDateApplied = "Date_Applied";
	public const string FdNote = "Note";
             
      
}

public class SchemaName
{

public string TableOrViewName() {
	return "BillingAccountFutureStatus";	
}
/// <summary>
/// With true this returns "BillingAccountFutureStatus.GUID1"; the false default gives the bare
/// "GUID1".
/// </summary>
public string FnGUID1(bool includeTableName = false) {
	  string blah = "GUID1";
	if (includeTableName) {
		blah = "BillingAccountFutureStatus." + blah;
	}
	return blah;
}
public string FnGUID(bool includeTableName = false) {
	  string blah = "GUID";
	if (includeTableName) {
		blah = "BillingAccountFutureStatus." + blah;
	}
	return blah;
}
public string FnUserGUID(bool includeTableName = false) {
	  string blah = "UserGUID";
	if (includeTableName) {
		blah = "BillingAccountFutureStatus." + blah;
	}
	return blah;
}
public string FnBillingAccountGUID(bool includeTableName = false) {
	  string blah = "BillingAccountGUID";
	if (includeTableName) {
		blah = "BillingAccountFutureStatus." + blah;
	}
	return blah;
}
public string FnStatus(bool includeTableName = false) {
	  string blah = "Status";
	if (includeTableName) {
		blah = "BillingAccountFutureStatus." + blah;
	}
	return blah;
}
public string FnDateRequested(bool includeTableName = false) {
	  string blah = "Date_Requested";
	if (includeTableName) {
		blah = "BillingAccountFutureStatus." + blah;
	}
	return blah;
}
public string FnAccountStatusChangeTypeGUID(bool includeTableName = false) {
	  string blah = "AccountStatusChangeTypeGUID";
	if (includeTableName) {
		blah = "BillingAccountFutureStatus." + blah;
	}
	return blah;
}
public string FnDateApplied(bool includeTableName = false) {
	  string blah = "Date_Applied";
	if (includeTableName) {
		blah = "BillingAccountFutureStatus." + blah;
	}
	return blah;
}
public string FnNote(bool includeTableName = false) {
	  string blah = "Note";
	if (includeTableName) {
		blah = "BillingAccountFutureStatus." + blah;
	}
	return blah;
}
                
            
	}

/// <summary>
/// Each property carries two Column attributes naming the same column string, one from the imported
/// namespaces and one from Unique.Lib.NPoco. A column rename must change both attributes, plus the
/// SchemaDef constant and the SchemaName method. Non-nullable properties such as GUID,
/// BillingAccountGUID, Status and DateRequested hold their type defaults (Guid.Empty, 0,
/// DateTime.MinValue) until set, while the nullable ones start as null.
/// </summary>
[Serializable]
[TableOrView("BillingAccountFutureStatus")]
[Unique.Lib.NPoco.TableName("BillingAccountFutureStatus")]
[Unique.Lib.NPoco.ExplicitColumns]
public class DTOBasic : IDTOBase, GUIDField
{
/// <summary>
/// MemberwiseClone makes a shallow copy. Every property here is a value type, a nullable value type
/// or an immutable string, so changing a property on the copy leaves the original untouched.
/// </summary>
public DTOBasic Copy()
{
 return (DTOBasic) MemberwiseClone();
}
///SchemaName:GUID1 - DataType:System.Guid
[Column("GUID1")] [Unique.Lib.NPoco.Column("GUID1")] public System.Guid? GUID1 { get; set; }
///SchemaName:GUID - DataType:System.Guid
[Column("GUID")] [Unique.Lib.NPoco.Column("GUID")] public System.Guid GUID { get; set; }
///SchemaName:UserGUID - DataType:System.Guid
[Column("UserGUID")] [Unique.Lib.NPoco.Column("UserGUID")] public System.Guid? UserGUID { get; set; }
///SchemaName:BillingAccountGUID - DataType:System.Guid
[Column("BillingAccountGUID")] [Unique.Lib.NPoco.Column("BillingAccountGUID")] public System.Guid BillingAccountGUID { get; set; }
///SchemaName:Status - DataType:System.Byte
[Column("Status")] [Unique.Lib.NPoco.Column("Status")] public Byte Status { get; set; }
///SchemaName:Date_Requested - DataType:System.DateTime
[Column("Date_Requested")] [Unique.Lib.NPoco.Column("Date_Requested")] public DateTime DateRequested { get; set; }
///SchemaName:AccountStatusChangeTypeGUID - DataType:System.Guid
[Column("AccountStatusChangeTypeGUID")] [Unique.Lib.NPoco.Column("AccountStatusChangeTypeGUID")] public System.Guid? AccountStatusChangeTypeGUID { get; set; }
///SchemaName:Date_Applied - DataType:System.DateTime
[Column("Date_Applied")] [Unique.Lib.NPoco.Column("Date_Applied")] public DateTime? DateApplied { get; set; }
///SchemaName:Note - DataType:System.String
[Column("Note")] [Unique.Lib.NPoco.Column("Note")] public String Note { get; set; }


}


public class Query : CommonQuery<DTOBasic>
{
 
}
	
}
