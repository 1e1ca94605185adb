// Namespaces that using directives of Meta/Custom/Profile_Main/ProfileActionLibrary.cs name and that
// nothing in the solution declares; the file uses no type of them, so an empty declaration lets each
// directive stand.
namespace Unique.Meta.Collections { }
namespace Unique.Meta.Email { }
namespace Unique.Meta.Note { }
namespace Unique.Lib.IO { }
namespace Unique.Lib.Threads { }
namespace Unique.Lib.Thread { }
namespace Unique.Lib.Email { }
namespace Unique.Lib.Text { }
namespace Unique.Meta.Indexer.Event { }
namespace Unique.Framework.Services.Echosign { }
namespace Unique.Lib.DatabaseScripting.Classes { }
namespace Unique.Cairs.Model.ImportFile { }
namespace Unique.Muni.Engine.Data.Record.GridData { }
namespace Unique.Meta.UserItem { }
namespace Unique.Meta.Grid { }
namespace Unique.Lib.NPoco.DataAnnotations { }
namespace Unique.Lib.Model.DatabaseFactory { }
namespace Unique.Meta.Custom.Admin_MetaDataManager { }
namespace Unique.Cairs.Library { }
namespace Unique.Meta.Custom.Document_Manager { }
namespace CAIRS.ASI { }
