/*
 * Byte-backed standings are stored as numbers 0 through 3.
 */
namespace Unique.DTO.Table.AccountBalanceWithStanding
{
    public enum Standing : byte
    {
        Current = 0,
        Overdue = 1,
        In_Paycheckage = 2,
        No_Subscriber = 3,
    }
}
