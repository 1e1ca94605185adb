namespace Unique.Framework.AutoNumber.Model.Parts
{
    /// <summary>
    /// One choice offered when a part is added to a mask: the raw text it gives the part, or, when
    /// RequiresRawTextInput is set, that the user types the raw text.
    /// </summary>
    public class Option
    {
        public Option(string description, string maskPart, bool requiresRawTextInput = false)
        {
            this.Description = description;
            this.MaskPart = maskPart;
            this.RequiresRawTextInput = requiresRawTextInput;
        }

        public string Description { get; private set; }

        public string MaskPart { get; private set; }

        public bool RequiresRawTextInput { get; private set; }

        public override string ToString()
        {
            return this.Description;
        }
    }
}
