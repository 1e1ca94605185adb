using System;

namespace Unique.DTO
{
    /// <summary>
    /// Marks a hand-written schema class that the code generator leaves as it is when it writes the
    /// table and view classes again.
    /// </summary>
    [AttributeUsage(AttributeTargets.Class, Inherited = false)]
    public sealed class SkipUniqueCodeRegenAttribute : Attribute
    {
    }
}
