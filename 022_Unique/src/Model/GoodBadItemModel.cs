using System.Collections.Generic;
using System.Linq;

namespace Unique.Model
{
    /// <summary>
    /// One line of a good/bad list: a message that is good (True), bad (False) or only a note
    /// (null). The message may change while the line is shown.
    /// </summary>
    public class GoodBadItemModel : Bindable.SimpleBasePropertyManager
    {
        public GoodBadItemModel(bool? isGood, string message)
        {
            this.m_IsGood = isGood;
            this.m_Message = message;
        }

        /// <summary>
        /// A new line with the same state, message and key.
        /// </summary>
        public GoodBadItemModel(GoodBadItemModel item)
            : this(item.IsGood, item.Message)
        {
            this.Key = item.Key;
        }

        private bool? m_IsGood;

        public bool? IsGood
        {
            get { return this.m_IsGood; }
            set { base.SetPropertyField(ref m_IsGood, value, nameof(IsGood)); }
        }

        private string m_Message;

        public string Message
        {
            get { return this.m_Message; }
            set { base.SetPropertyField(ref m_Message, value, nameof(Message)); }
        }

        /// <summary>
        /// Names what the line is about, so that a later check can find and update it.
        /// </summary>
        public string Key { get; set; }

        /// <summary>
        /// Bad lines first, then notes, then good lines; lines of the same kind keep their order.
        /// </summary>
        public static List<GoodBadItemModel> Sort(IEnumerable<GoodBadItemModel> items)
        {
            return items.OrderBy(i => i.IsGood == false ? 0 : i.IsGood == null ? 1 : 2).ToList();
        }

        public override string ToString()
        {
            return this.Message;
        }
    }
}
