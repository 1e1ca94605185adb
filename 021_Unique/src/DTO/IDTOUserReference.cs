namespace Unique.DTO
{
    /// <summary>
    /// Marks a DTO whose row is a user record that other rows refer to by its GUID.
    /// </summary>
    public interface IDTOUserReference
    {
        System.Guid GUID { get; set; }
        string UserName { get; set; }
        string FirstName { get; set; }
        string LastName { get; set; }
    }
}
