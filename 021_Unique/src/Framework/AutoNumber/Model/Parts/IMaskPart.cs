/*
 * One piece of an auto-number mask. It takes its raw mask text through SetRawText, produces its
 * value through Parse for a date, and describes itself to users through labels, help text and
 * options. IsIncrementPart marks the counter pieces.
 */
using System;
using System.Collections.Generic;

namespace Unique.Framework.AutoNumber.Model.Parts
{
    public interface IMaskPart
    {
        string Key { get; }
        string Text { get; }
        string Label { get; }

        string TextDescription { get; }
        void SetRawText(string maskItem);
        string Parse(ParseArgs args, ParseSettings settings, DateTime activeDate);
        string MaskText();
        string UserHelpText { get; }
        List<Option> Options { get; }
        bool IsIncrementPart { get; }
    }
}
