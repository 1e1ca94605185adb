/*
 * Names the TypeOfService table and its six columns. The table name spells "TypeOfService", while
 * the columns spell "Type_of_Service" with a lower-case "of".
 */
namespace Unique.DTO.Table.TypeOfService
{
  public class SchemaDef
  {
    public const string TableOrViewName = "TypeOfService";

    public const string FdGUID = "GUID";

    public const string FdTypeofServiceName = "Type_of_Service_Name";

    public const string FdTypeofServiceID = "Type_of_Service_ID";

    public const string FdDescription = "Description";

    public const string FdMissionFunded = "Mission_Funded";

    public const string FdImportChargeTypeOverride = "Import_Charge_Type_Override";
  }
}
