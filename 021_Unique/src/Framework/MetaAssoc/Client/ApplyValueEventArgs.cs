using System;

namespace Unique.Framework.MetaAssoc.Client
{
    /// <summary>
    /// A value to put into the field RelatedField of table RelatedTable of an edit control, with
    /// the text to show for it when that differs from the value.
    /// </summary>
    public class ApplyValueEventArgs : EventArgs
    {
        public string RelatedTable { get; set; }
        public string RelatedField { get; set; }
        public object NewValue { get; set; }
        public string TranslationText { get; set; }
    }
}
