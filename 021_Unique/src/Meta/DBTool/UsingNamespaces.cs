// Namespaces that using directives of Meta/DBTool/Updater.cs name and that nothing in the solution
// declares. The file uses no type of them; an empty declaration lets the directives stand.
namespace Unique.Meta.Engine { }
namespace Unique.CoreBase.Data { }
namespace Unique.PostORMLibrary.Helpers { }
