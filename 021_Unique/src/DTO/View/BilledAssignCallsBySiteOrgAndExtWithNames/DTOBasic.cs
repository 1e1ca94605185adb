using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.BilledAssignCallsBySiteOrgAndExtWithNames {
  [Serializable]
  [TableOrView("BilledAssignCallsBySiteOrgAndExtWithNames")]
  [TableName("BilledAssignCallsBySiteOrgAndExtWithNames")]
  [ExplicitColumns()]
  public class DTOBasic : IDTOBase, GUIDField {
    [Column("Site")]
    [ColumnAttribute("Site")]
    public string Site { get; set; }
    [Column("Organization")]
    [ColumnAttribute("Organization")]
    public string Organization { get; set; }
    [Column("GUID")]
    [ColumnAttribute("GUID")]
    public System.Guid GUID { get; set; }
    [Column("BilledHistoryGUID")]
    [ColumnAttribute("BilledHistoryGUID")]
    public System.Guid BilledHistoryGUID { get; set; }
    [Column("SiteGUID")]
    [ColumnAttribute("SiteGUID")]
    public System.Guid? SiteGUID { get; set; }
    [Column("OrgGUID")]
    [ColumnAttribute("OrgGUID")]
    public System.Guid? OrgGUID { get; set; }
    [Column("Directory_Number")]
    [ColumnAttribute("Directory_Number")]
    public string DirectoryNumber { get; set; }
    [Column("Call_Type")]
    [ColumnAttribute("Call_Type")]
    public string CallType { get; set; }
    [Column("TypeOfServiceGUID")]
    [ColumnAttribute("TypeOfServiceGUID")]
    public System.Guid? TypeOfServiceGUID { get; set; }
    /// <summary>
    /// Money is kept as decimal so sums stay exact: 0.10 added ten times is exactly 1.00.
    /// </summary>
    [Column("Total_Cost")]
    [ColumnAttribute("Total_Cost")]
    public decimal TotalCost { get; set; }
    /// <summary>
    /// This is nullable, so guard before dividing. For example, TotalCost 12.50 over CallCount 5
    /// gives 2.50 per call, but null or 0 must be handled.
    /// </summary>
    [Column("Call_Count")]
    [ColumnAttribute("Call_Count")]
    public int? CallCount { get; set; }
    /// <summary>
    /// This is a double, so sums can drift: ten additions of 0.1 give 0.9999999999999999. Round
    /// before comparing or displaying.
    /// </summary>
    [Column("Total_Minutes")]
    [ColumnAttribute("Total_Minutes")]
    public double? TotalMinutes { get; set; }
    [Column("Mission_Funded_Cost")]
    [ColumnAttribute("Mission_Funded_Cost")]
    public decimal MissionFundedCost { get; set; }
    public DTOBasic Copy() {
      return (DTOBasic)this.MemberwiseClone();
    }
  }

}
