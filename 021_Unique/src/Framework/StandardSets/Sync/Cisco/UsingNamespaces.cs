// Namespaces that using directives of the Cisco sync files here (CiscoDetails.cs,
// CiscoDirectoryStandardDirectoryLinks.cs, CiscoSetType.cs) name and that nothing in the solution declares;
// the files use no type of them, so an empty declaration lets each directive stand.
namespace Unique.CAIRSEvents.Base.Event.DatabaseEvent { }
namespace Unique.Lib.Model.UtilityModels { }
namespace Unique.Framework.Generic.SwitchInterface { }
namespace Unique.Framework.Web { }
namespace Unique.Base.Utility { }
namespace Unique.CairsDBInterfaceSystem.DisplayTableHelpers { }
namespace Unique.Cairs.Enum { }
namespace Unique.Framework.FileVault { }
namespace Unique.Framework.Switch.Common.Interfaces { }
namespace Unique.Lib.Main { }
namespace Unique.Lib.Model.Base { }
namespace Unique.Lib.Utility.ExtensionHelpers { }
namespace Unique.SwitchAPI.Shared { }
// Named by CiscoSyncPhoneComparison.cs, whose types are in the namespaces that Sync/Generic declares.
namespace Unique.Lib.Model.Definition { }
namespace Unique.Sync.GenericDTOs { }
namespace Unique.Sync.SetTypeDefinitions.Cisco { }
