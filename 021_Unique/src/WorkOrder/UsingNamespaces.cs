// Namespaces that using directives of WorkOrder/Metrics.cs name and that nothing in the solution
// declares; the file uses no type of them, so an empty declaration lets each directive stand.
namespace Unique.BIEngine { }
namespace Unique.DTO.Language { }
