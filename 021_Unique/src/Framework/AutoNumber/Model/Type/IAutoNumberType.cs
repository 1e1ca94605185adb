/*
 * An auto-number type supplies its default mask text.
 */
using System;

namespace Unique.Framework.AutoNumber.Model.Type
{
    public interface IAutoNumberType
    {
        string DefaultMask();
    }
}
