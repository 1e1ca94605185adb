using System;

namespace Unique.DTO
{
    /// <summary>
    /// The description of a column, set on the member of a schema class's Fields enum that names it.
    /// </summary>
    [AttributeUsage(AttributeTargets.Field, AllowMultiple = false)]
    public sealed class FieldDescriptionAttribute : Attribute
    {
        public FieldDescriptionAttribute(string description)
        {
            Description = description;
        }

        public string Description { get; }
    }
}
