// A namespace that a using directive of SwitchAPI/Avaya/Sync/AvayaSyncCairsToSwitch.cs names and that
// nothing in the solution declares; the file uses no type of it, so an empty declaration lets the
// directive stand. (Unique.ServiceManagerLogging is left out on purpose: declaring it would turn
// "ServiceManagerLogging." inside Unique away from the DTO of that name; its directive was dropped.)
namespace Unique.DTO.Simple { }
