// Namespaces that using directives of Framework/BulkImport/RecordType/BulkUploadSaveManagerCisco.cs name
// and that nothing in the solution declares; the file uses no type of them, so an empty declaration
// lets each directive stand.
namespace Unique.CoreBase.MetaData { }
namespace Unique.CoreBase.Root.DAOCore.DB { }
namespace Unique.CoreBase.Utilities { }
namespace Unique.DTO.Components.OrgUnitComponent { }
namespace Unique.DTO.Components.RelTypeComponent { }
namespace Unique.DTO.PageDataComponent.ViewComponent.SearchViewComponent { }
