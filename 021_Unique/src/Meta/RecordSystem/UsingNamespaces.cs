// Namespaces that using directives of Meta/RecordSystem files name and that nothing in the solution
// declares; the files use no type of them, so an empty declaration lets each directive stand.
// Meta/RecordSystem/BaseRecordMove.cs:
namespace Unique.Cairs.LogDataChange.Model { }
namespace Unique.Framework.Logging.AutoExceptionReport { }
// Meta/RecordSystem/RecordMoveDetails.cs:
namespace Unique.DAL { }
// Meta/RecordSystem/IncrementRule.cs:
namespace Unique.Meta.DataAccessObjects { }
namespace Unique.Meta.Enums { }
// Meta/RecordSystem/BulkRecordDelete.cs:
namespace Unique.CoreBase.Root.BusLogicInterface { }
// Meta/RecordSystem/RecordSystem.cs:
namespace Unique.Meta.Schema.Model { }
