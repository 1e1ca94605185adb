/*
 * Names the WorkOrderLastUserActivity view and its four columns as string constants, so query and
 * mapping code can refer to them without literal text.
 */
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.WorkOrderLastUserActivity
{
  public class SchemaDef
  {
    public const string TableOrViewName = "WorkOrderLastUserActivity";
    public const string FdGUID = "GUID";
    public const string FdOrderGUID = "OrderGUID";
    public const string FdUserGUID = "UserGUID";
    public const string FdLastActivityDate = "Last_Activity_Date";
  } // end class SchemaDef
} // end namespace
