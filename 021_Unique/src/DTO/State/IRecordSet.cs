/*
 * A primary DTO plus an untyped list of translation objects.
 */
using Unique.CoreBase.DTO;
using System.Collections.Generic;

namespace Unique.DTO.State
{
    public interface IRecordSet
    {
        IDTOBase PrimaryDTO { get; }

        List<object> TranslationList { get; }
    }
}
