/*
 * A class whose only constructor takes an object value and a boolean flag.
 */
using Unique.Utilities;

namespace Unique.CAIRS.API.ModelBase
{
    public class DefaultValueInfo
    {
        public DefaultValueInfo(object p_value, bool p_allowEdit)
        {
      
        }
    }
}
