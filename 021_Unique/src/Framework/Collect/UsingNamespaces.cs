// Namespaces that using directives of Framework/Collect/MatchData.cs name and that nothing in the
// solution declares (no DTO of these tables is in the first commit). The file uses no type of them;
// an empty declaration lets the directives stand.
namespace Unique.DTO.Table.CollectDataMapping.VM { }
namespace Unique.DTO.Table.CollectSourceType { }
namespace Unique.DTO.Table.ProcessSettingDB { }
