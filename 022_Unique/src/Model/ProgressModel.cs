namespace Unique.Model
{
    public class ProgressModel : IProgressModel
    {
        public virtual int MaximumValue { get; set; }
        public int Value { get; set; }
        public string ItemText { get; set; }
        public string GroupText { get; set; }
        public string ProgressFormTitle { get; set; }

        public int GetPercentage()
        {
            return GetPercentage((IProgressModel)this);
        }

        public static int GetPercentage(IProgressModel model)
        {           
            // If no item's to process, show full bar and exit function
            if (model.MaximumValue <= 0) return 100;
            // invalid state
            if (model.Value > model.MaximumValue) return 100;
            // No progress on first item of n.
            if (model.Value <= 0) return 0;

            int results = (int)(100f * model.Value / model.MaximumValue);

            return results;
        }        
    }
}
