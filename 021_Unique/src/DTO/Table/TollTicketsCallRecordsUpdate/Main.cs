/*
 * Byte-sized progress of a call-record update, from waiting to complete, and whether the toll
 * ticket is regular or conference.
 */
namespace Unique.DTO.Table.TollTicketsCallRecordsUpdate
{
    public enum CallRecordUpdatedStatus : byte
    {
        Waiting                 = 0,
        Incomplete              = 1,
        Complete                = 2
    }

    public enum TollTicketType : byte
    {
        Regular                 = 0,
        Conference              = 1
    }
}
