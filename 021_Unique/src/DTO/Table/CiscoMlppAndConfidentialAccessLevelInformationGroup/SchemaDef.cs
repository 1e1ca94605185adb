/*
 * Holds the name of the Cisco_Mlpp_and_Confidential_Access_Level_Information_Group table and its
 * seven column names as string constants, so query code can refer to them without retyping the
 * literals.
 */
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using System.ComponentModel.DataAnnotations;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.CiscoMlppAndConfidentialAccessLevelInformationGroup {
  // For: CiscoMlppAndConfidentialAccessLevelInformationGroup
  // ▬▬▬▬▬▬▬▬▬▬
  /// <summary>
  /// Database table/view/function field names
  /// </summary>
  public class SchemaDef {
    // Table/View/Function name
    public const string TableOrViewName = "Cisco_Mlpp_and_Confidential_Access_Level_Information_Group";

    // Fields in the Database
    public const string FdGUID = "GUID";
    /// <summary>
    /// These are const, so their values are compiled into every caller. A renamed column here takes
    /// effect in other assemblies only after they are rebuilt.
    /// </summary>
    public const string FdCiscoPhoneGuid = "CiscoPhoneGuid";
    public const string FdMlppDomainGuid = "MlppDomainGuid";
    public const string FdMlppIndicationGuid = "MlppIndicationGuid";
    public const string FdMlppPreemptionGuid = "MlppPreemptionGuid";
    public const string FdConfidentialAccessMode = "Confidential_Access_Mode";
    public const string FdConfidentialAccessLevelGuid = "ConfidentialAccessLevelGuid";
  } // SchemaDef
} // Unique.DTO.Table.CiscoMlppAndConfidentialAccessLevelInformationGroup
