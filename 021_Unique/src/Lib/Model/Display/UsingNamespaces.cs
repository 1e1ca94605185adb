// A namespace that a using directive of Lib/Model/SP/SPPrivileges.cs names and that nothing in the
// solution declares. The file uses no type of it; an empty declaration lets the directive stand.
namespace Unique.Lib.Model.APISerialization { }
