// Namespaces that using directives of the report designer files (CustomReport.cs,
// FrmCustomReport.xaml.cs, ExternalIntegrationSearchControl.xaml.cs) name and that nothing in the
// solution declares. The files use no type of them; an empty declaration lets the directives
// stand. (No file of this assembly names "Common.", "CUtil.", "Def." or "Image" bare inside these
// namespaces' parents, so none of them hides another name.)
namespace Unique.CAIRS.WPF.Common { }
namespace Unique.Common { }
namespace Unique.CUtil { }
namespace Unique.DataAccess { }
namespace Unique.DTO.Def { }
// The report's distribution list (DistributionMember) is in Unique.Meta.Report, beside the
// CustomConfig that holds it, as CustomReportViewModel (which has no using of this one) names it.
namespace Unique.Meta.Def.ReportDistribution { }
namespace Unique.Image { }
namespace Unique.Utilities.Common { }
namespace Unique.Utilities.DAO { }
namespace Unique.Utilities.Data.Cache { }
namespace Unique.Utilities.DataManagement.Bulk { }
namespace Unique.Utilities.DataManagement.DML { }
namespace Unique.Utilities.Expression.CAIRS { }
namespace Unique.Utilities.Extension { }
namespace Unique.UtilityBase.Utility { }
// Named by the report menu files (rmenu's list).
namespace Unique.Common.Authorization { }
namespace Unique.CAIRS.Common.Controller { }
namespace Unique.CAIRS.Common.Model.Profile { }
namespace Unique.CAIRS.Common.Model.Reporting { }
namespace Unique.DTO.Table.AuthActionDetailTable { }
namespace Unique.DTO.Table.UserReportDetailTable { }
// Named by Areas/MetaUI/MenuConfigControl.xaml.cs (rmenu); it uses no type of them. (Its
// "using Unique.CAIRS.WPF.Meta" is dropped instead: that namespace would hide Unique.Meta from the
// "Meta.Util..." names of MetaFileSelector and RecordLayoutManager.)
namespace Meta.Attribute.Model.Tabular { }
namespace Unique.CAIRS.Common.MetaUI { }
namespace Unique.CAIRS.Common.TableMetadata { }
namespace Unique.CAIRS.ModuleInterface { }
namespace Unique.Collections { }
namespace Unique.CoreBase.Model { }
// Named by the bulk import option control (rdesB).
namespace Unique.CAIRS.WPF.Areas.Metadata { }
