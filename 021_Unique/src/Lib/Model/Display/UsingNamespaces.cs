// A namespace that a using directive of Lib/Model/SP/SPPrivileges.cs names and that nothing in the
// solution declares. The file uses no type of it; an empty declaration lets the directive stand.
namespace Unique.Lib.Model.APISerialization { }
// Likewise for the using directives of Meta/Custom/RunProcessNow.cs.
namespace Unique.Lib.Model.Display.Miscellaneous { }
namespace Unique.Lib.Model.Display.ExtensionMethods { }
// Likewise for the using directive of Meta/DBSchema/FieldTranslation.cs (no DTO of that table is in the first commit).
namespace Unique.DTO.Table.EasySearchPreference { }
// Likewise for the NPoco namespaces that Meta/Custom/ConnectionPath/*.cs and NumberPlan/NumberPlanLibrary.cs name
// under Unique.Lib.NPoco (the product's name for NPoco); they use no type of them.
namespace Unique.Lib.NPoco.Caching { }
namespace Unique.Lib.NPoco.DataBaseConstructors { }
namespace Unique.Lib.NPoco.DatabaseTypes { }
namespace Unique.Lib.NPoco.Expressions { }
namespace Unique.Lib.NPoco.FluentMappings { }
namespace Unique.Lib.NPoco.Providers { }
namespace Unique.Lib.NPoco.Resulters { }
namespace Unique.Lib.NPoco.TableInfos { }
// Likewise for Meta/Custom/NumberPlan/NumberPlanLibrary.cs, which uses no type of these either (ASP.NET MVC's
// package is not to be had here: a package it needs is not served).
namespace Unique.Configuration { }
namespace System.Web.Mvc { }
namespace Unique.Meta.Common { }
namespace Unique.Meta.SQLBuilder { }
// Likewise for the using directive of Framework/Menu/Enums.cs.
namespace Unique.Utilities.MetaGroupTopology { }
// Likewise for the using directives of Snare/Navigation/**.cs (they use IBasicMenu and IListQuery of
// Unique.Cairs.ComponentModel, Snare/ComponentModel.cs, and no type of these).
namespace Unique.Cairs.ComponentModel.Security.DataContainers { }
namespace Unique.Cairs.ComponentModel.Data.Modifiers { }
namespace Unique.Cairs.ComponentModel.Data.Enums { }
namespace Unique.Utilities.ORM { }
