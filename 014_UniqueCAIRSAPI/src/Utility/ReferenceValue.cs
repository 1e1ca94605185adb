/*
 * Holds a struct inside a class, so it can be shared by reference.
 */
namespace Unique.CAIRS.API.Utility
{
    public class ReferenceValue<T> where T : struct
    {
        public T Value { get; set; }
    }
}
