// Namespaces that using directives of Meta/DBSchema/FieldViewModel.cs name and that nothing in the
// solution declares (no DTO of these tables is in the first commit). The file uses no type of them;
// an empty declaration lets the directives stand.
namespace Unique.DTO.Table.SecondaryGroup { }
namespace Unique.DTO.Table.SecurityContainer { }
