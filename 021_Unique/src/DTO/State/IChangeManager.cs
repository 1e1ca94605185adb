/*
 * Exposes the list of change sets and routes add, delete and update calls for an IRecordSet.
 */
using System.Collections.Generic;

namespace Unique.DTO.State
{
    public interface IChangeManager
    {
        List<IChangeSet> ChangeSetList { get; }

        void Add(IRecordSet record);

        void Delete(IRecordSet record);

        void Update(IRecordSet record);
    }
}
