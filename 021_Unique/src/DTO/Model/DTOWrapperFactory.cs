using System.Collections.Generic;
using System.Linq;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Model
{
    /// <summary>
    /// Makes a DTOStateWrapper for a DTO, its type taken from the DTO.
    /// </summary>
    public static class DTOWrapperFactory
    {
        public static DTOStateWrapper<DTOTYPE> Create<DTOTYPE>(DTOTYPE p_dto, bool p_isNew = false, bool p_isDeleted = false, bool p_trackHistory = false)
            where DTOTYPE : class, IDTOBase, GUIDField, new()
        {
            return new DTOStateWrapper<DTOTYPE>(p_dto, p_isNew, p_isDeleted, p_trackHistory);
        }

        /// <summary>
        /// Wraps loaded records, each as existing and not deleted.
        /// </summary>
        public static List<DTOStateWrapper<DTOTYPE>> CreateList<DTOTYPE>(IEnumerable<DTOTYPE> p_dtoList, bool p_trackHistory)
            where DTOTYPE : class, IDTOBase, GUIDField, new()
        {
            return p_dtoList.Select(dto => Create(dto, false, false, p_trackHistory)).ToList();
        }
    }
}
