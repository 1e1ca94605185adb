/*
 * Holds the SystemDataChangeSyncError table name and its five column names as compile-time
 * constants. The Fd names drop the underscores that the column strings keep, as in
 * Error_Date_and_Time.
 */
namespace Unique.DTO.Table.SystemDataChangeSyncError {
public class SchemaDef
{
    public const string TableOrViewName = "SystemDataChangeSyncError";
    public const string FdGUID = "GUID" ;
    public const string FdSystemDataChangeGUID = "SystemDataChangeGUID" ;
    public const string FdErrorDateandTime = "Error_Date_and_Time" ;
    public const string FdIsCriticalFailure = "Is_Critical_Failure" ;
    public const string FdServiceExceptionLogGUID = "ServiceExceptionLogGUID" ;
}
}
