// Namespaces that using directives of Meta/Custom files name and that nothing in the solution
// declares; the files use no type of them, so an empty declaration lets each directive stand.
// Meta/Custom/Building/BuildingConnectionInfo.cs:
namespace Unique.Lib.Model.Entity { }
namespace Unique.Lib.Model.Meta { }
// Meta/Custom/SetButtonLibrary.cs and SwitchInfoLibrary.cs:
namespace Unique.Lib.Connections { }
namespace Unique.Meta.Ops { }
// Meta/Custom/BaseCustom.cs:
namespace Unique.DataAccess { }
namespace Unique.spResultSet { }
namespace Unique.RecordServices { }
namespace Unique.SPInvoker { }
// Meta/Custom/Note.cs and NotesCommon.cs:
namespace Unique.Utilities.Common { }
namespace Unique.Utilities.DatabaseColumnMapping { }
namespace Unique.CollectionGuts { }
namespace Unique.DTO.Table.Audit { }
