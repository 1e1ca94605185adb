/*
 * Progress state: a value against a maximum, item, group and window-title texts, and a percentage
 * getter.
 */
namespace Unique.Model
{
    public interface IProgressModel
    {
        int MaximumValue { get; set; }
        int Value { get; set; }
        string ItemText { get; set; }
        string GroupText { get; set; }
        string ProgressFormTitle { get; set; }
        
        int GetPercentage();
    }
}
