/*
 * Declares an internal class that has no members or behavior.
 */
using System.Dynamic;
using Unique.DTO.Table;
using Unique.Utilities;

namespace Unique.SwitchAPI.Avaya.Sync
{
    class AvayaSyncManager
    {

    }
}
