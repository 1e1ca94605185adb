namespace Unique.Model
{    /// <summary>
     /// Use this to mark a model as selected. 
     /// </summary>
    public interface ISelectedModel
    {
        bool IsSelected { get; set; }
    }
}
