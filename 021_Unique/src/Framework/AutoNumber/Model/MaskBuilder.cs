using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Text;
using Unique.Framework.AutoNumber.Model.Parts;

namespace Unique.Framework.AutoNumber.Model
{
    /// <summary>
    /// A mask as its list of parts: read from the mask text, edited part by part, written back as
    /// mask text and parsed into a number.
    /// </summary>
    public class MaskBuilder
    {
        /// <summary>
        /// A new part for each key the mask text can hold.
        /// </summary>
        private static readonly Dictionary<string, Func<IMaskPart>> s_partFactory = new Dictionary<string, Func<IMaskPart>>(StringComparer.OrdinalIgnoreCase)
        {
            { TextPart.PartKey, () => new TextPart() },
            { DatePart.PartKey, () => new DatePart() },
            { JulianDatePart.PartKey, () => new JulianDatePart() },
            { RandomPart.PartKey, () => new RandomPart() },
            { OrgPart.PartKey, () => new OrgPart() },
            { EquipmentNamePart.PartKey, () => new EquipmentNamePart() },
            { EquipmentItemSerialNumberPart.PartKey, () => new EquipmentItemSerialNumberPart() },
            { EquipmentItemPropertyIDPart.PartKey, () => new EquipmentItemPropertyIDPart() },
            { CalendarYearIncrementPart.PartKey, () => new CalendarYearIncrementPart() },
            { MonthIncrementPart.PartKey, () => new MonthIncrementPart() },
            { DayIncrementPart.PartKey, () => new DayIncrementPart() },
            { FiscalYearIncrementPart.PartKey, () => new FiscalYearIncrementPart() }
        };

        /// <summary>
        /// Reads the parts of the mask text; an empty mask gives no parts. An unknown key or an
        /// unclosed brace throws.
        /// </summary>
        public MaskBuilder(string mask)
        {
            this.LstPart = new ObservableCollection<IMaskPart>();
            string text = mask ?? string.Empty;
            int pos = 0;
            while (pos < text.Length)
            {
                int start = text.IndexOf(MaskPartBase.PartStart, pos);
                if (start < 0) start = text.Length;
                if (start > pos)
                {
                    this.LstPart.Add(this.GetPart(TextPart.PartKey, text.Substring(pos, start - pos)));
                }
                if (start == text.Length) break;

                int end = text.IndexOf(MaskPartBase.PartEnd, start);
                if (end < 0) throw new ApplicationException(string.Format("The mask part at position {0} of \"{1}\" is not closed.", start + 1, text));
                string item = text.Substring(start + 1, end - start - 1);
                int separator = item.IndexOf(MaskPartBase.RawTextSeparator);
                string key = separator < 0 ? item : item.Substring(0, separator);
                string rawText = separator < 0 ? null : item.Substring(separator + 1);
                if (!this.IsValidMaskPart(key)) throw new ApplicationException(string.Format("\"{0}\" in the mask \"{1}\" is not a mask part.", key, text));
                this.LstPart.Add(this.GetPart(key, rawText));
                pos = end + 1;
            }
        }

        /// <summary>
        /// The parts in mask order; moving or removing an item changes the mask.
        /// </summary>
        public ObservableCollection<IMaskPart> LstPart { get; private set; }

        public bool HasIncrementPart
        {
            get { return this.LstPart.Any(p => p.IsIncrementPart); }
        }

        public bool IsValidMaskPart(string key)
        {
            return key != null && s_partFactory.ContainsKey(key);
        }

        /// <summary>
        /// With createNew a new part of that key; otherwise the mask's first part of that key
        /// (null when it has none).
        /// </summary>
        public IMaskPart GetPart(string key, bool createNew)
        {
            if (createNew) return s_partFactory[key]();
            return this.LstPart.FirstOrDefault(p => string.Equals(p.Key, key, StringComparison.OrdinalIgnoreCase));
        }

        private IMaskPart GetPart(string key, string rawText)
        {
            IMaskPart part = this.GetPart(key, true);
            part.SetRawText(rawText);
            return part;
        }

        public void Append(IMaskPart part)
        {
            this.LstPart.Add(part);
        }

        public string MaskText()
        {
            var text = new StringBuilder();
            foreach (IMaskPart part in this.LstPart) text.Append(part.MaskText());
            return text.ToString();
        }

        /// <summary>
        /// Throws when the mask cannot make numbers: no parts, more than one increment part, or a
        /// part that is not set right.
        /// </summary>
        public void Validate()
        {
            if (this.LstPart.Count == 0) throw new ApplicationException("The mask has no parts.");
            if (this.LstPart.Count(p => p.IsIncrementPart) > 1) throw new ApplicationException("The mask may have only one incrementing part.");
            foreach (MaskPartBase part in this.LstPart.OfType<MaskPartBase>()) part.Validate();
        }

        /// <summary>
        /// The number for args, made today: the args' prefix and each part's text. Increment parts
        /// move the settings' increment on.
        /// </summary>
        public string Parse(ParseArgs args, ParseSettings settings)
        {
            DateTime activeDate = DateTime.Now;
            var number = new StringBuilder(args.Prefix ?? string.Empty);
            foreach (IMaskPart part in this.LstPart) number.Append(part.Parse(args, settings, activeDate));
            return number.ToString();
        }
    }
}
