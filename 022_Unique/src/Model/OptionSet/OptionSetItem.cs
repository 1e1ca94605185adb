namespace Unique.Model.OptionSet
{
    /// <summary>
    /// One choice of an option set: the value handed back when it is chosen and the text shown
    /// for it (the value's text when no description is given).
    /// </summary>
    public class OptionSetItem
    {
        public OptionSetItem()
        {
        }

        public OptionSetItem(object value) : this(value, null)
        {
        }

        public OptionSetItem(object value, string description)
        {
            Value = value;
            Description = description;
        }

        public object Value { get; set; }

        private string m_description;
        public string Description
        {
            get { return m_description ?? Value?.ToString(); }
            set { m_description = value; }
        }

        public override string ToString()
        {
            return Description;
        }
    }
}
