using System;
using System.Collections.Generic;

namespace Unique.Framework.AutoNumber.Model.Parts
{
    /// <summary>
    /// A mask part as the mask text holds it: "{Key:raw text}", where the raw text is the part's
    /// setting (a date format, a number of digits ...). Text outside braces is a TextPart.
    /// </summary>
    public abstract class MaskPartBase : IMaskPart
    {
        public const char PartStart = '{';
        public const char PartEnd = '}';
        public const char RawTextSeparator = ':';

        protected MaskPartBase(string key, string label, string userHelpText)
        {
            this.Key = key;
            this.Label = label;
            this.UserHelpText = userHelpText;
            this.Options = new List<Option>();
        }

        public string Key { get; private set; }

        /// <summary>
        /// The part's raw text: its setting within the mask.
        /// </summary>
        public string Text { get; private set; }

        public string Label { get; private set; }

        public string UserHelpText { get; private set; }

        public List<Option> Options { get; private set; }

        public virtual bool IsIncrementPart
        {
            get { return false; }
        }

        public virtual string TextDescription
        {
            get { return string.IsNullOrEmpty(this.Text) ? this.Label : this.Label + " (" + this.Text + ")"; }
        }

        public void SetRawText(string maskItem)
        {
            this.Text = maskItem;
        }

        public abstract string Parse(ParseArgs args, ParseSettings settings, DateTime activeDate);

        public virtual string MaskText()
        {
            if (string.IsNullOrEmpty(this.Text)) return PartStart + this.Key + PartEnd;
            return PartStart + this.Key + RawTextSeparator + this.Text + PartEnd;
        }

        /// <summary>
        /// Throws when the part cannot be parsed as it is set.
        /// </summary>
        public virtual void Validate()
        {
            if (this.Text != null && (this.Text.IndexOf(PartStart) >= 0 || this.Text.IndexOf(PartEnd) >= 0))
                throw new ApplicationException(string.Format("The {0} part must not contain '{1}' or '{2}'.", this.Label, PartStart, PartEnd));
        }

        public override string ToString()
        {
            return this.TextDescription;
        }
    }
}
