/*
 * Maps one row of the BilledAssignCallsBySiteOrgAndExtWithNames view onto a serializable object,
 * with one property per view column. Each property carries two Column attributes, one for the
 * NPoco mapper and one for the reflection utilities, and both must name the same database column.
 * The same names are repeated as strings in SchemaDef and SchemaName, so renaming a column means
 * editing all three places. Copy gives callers an independent duplicate of a row.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.BilledAssignCallsBySiteOrgAndExtWithNames {
  /// <summary>
  /// Under NPoco's ExplicitColumns convention, only properties with a Column attribute are mapped,
  /// so a new property added without one is ignored.
  /// </summary>
  [Serializable]
  [TableOrView("BilledAssignCallsBySiteOrgAndExtWithNames")]
  [TableName("BilledAssignCallsBySiteOrgAndExtWithNames")]
  [ExplicitColumns()]
  public class DTOBasic : IDTOBase, GUIDField {
    [Unique.Lib.NPoco.Column("Site")]
    [Unique.Utilities.DTO.Reflection.Column("Site")]
    public string Site { get; set; }
    [Unique.Lib.NPoco.Column("Organization")]
    [Unique.Utilities.DTO.Reflection.Column("Organization")]
    public string Organization { get; set; }
    [Unique.Lib.NPoco.Column("GUID")]
    [Unique.Utilities.DTO.Reflection.Column("GUID")]
    public System.Guid GUID { get; set; }
    [Unique.Lib.NPoco.Column("BilledHistoryGUID")]
    [Unique.Utilities.DTO.Reflection.Column("BilledHistoryGUID")]
    public System.Guid BilledHistoryGUID { get; set; }
    [Unique.Lib.NPoco.Column("SiteGUID")]
    [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
    public System.Guid? SiteGUID { get; set; }
    [Unique.Lib.NPoco.Column("OrgGUID")]
    [Unique.Utilities.DTO.Reflection.Column("OrgGUID")]
    public System.Guid? OrgGUID { get; set; }
    /// <summary>
    /// Property names drop the underscores of the column names, so DirectoryNumber reads
    /// Directory_Number; the attribute string, not the property name, decides the mapping.
    /// </summary>
    [Unique.Lib.NPoco.Column("Directory_Number")]
    [Unique.Utilities.DTO.Reflection.Column("Directory_Number")]
    public string DirectoryNumber { get; set; }
    [Unique.Lib.NPoco.Column("Call_Type")]
    [Unique.Utilities.DTO.Reflection.Column("Call_Type")]
    public string CallType { get; set; }
    [Unique.Lib.NPoco.Column("TypeOfServiceGUID")]
    [Unique.Utilities.DTO.Reflection.Column("TypeOfServiceGUID")]
    public System.Guid? TypeOfServiceGUID { get; set; }
    [Unique.Lib.NPoco.Column("Total_Cost")]
    [Unique.Utilities.DTO.Reflection.Column("Total_Cost")]
    public decimal TotalCost { get; set; }
    [Unique.Lib.NPoco.Column("Call_Count")]
    [Unique.Utilities.DTO.Reflection.Column("Call_Count")]
    public int? CallCount { get; set; }
    [Unique.Lib.NPoco.Column("Total_Minutes")]
    [Unique.Utilities.DTO.Reflection.Column("Total_Minutes")]
    public double? TotalMinutes { get; set; }
    [Unique.Lib.NPoco.Column("Mission_Funded_Cost")]
    [Unique.Utilities.DTO.Reflection.Column("Mission_Funded_Cost")]
    public decimal MissionFundedCost { get; set; }
    /// <summary>
    /// MemberwiseClone makes a shallow copy; every property is a string or a value type, so the
    /// copy shares nothing mutable with the original.
    /// </summary>
    public DTOBasic Copy() {
      return (DTOBasic)this.MemberwiseClone();
    }
  }

}
