namespace Unique.DTO
{
    /// <summary>
    /// Marks a DTO whose row is a user record that other rows refer to by its GUID.
    /// </summary>
    public interface IDTOUserReference
    {
    }
}
