/*
 * IsMatch tests a DTO; the Add, Update and Delete base methods apply a record set.
 */
using Unique.CoreBase.DTO;

namespace Unique.DTO.State
{
    public interface IChangeSet
    {
        bool IsMatch(IDTOBase dto);

        void AddBase(IRecordSet record);

        void UpdateBase(IRecordSet record);

        void DeleteBase(IRecordSet record);
    }
}
