/*
 * A mask part that, for a given date, gives the next increment text and decides whether the
 * counter resets.
 */
using System;

namespace Unique.Framework.AutoNumber.Model.Parts
{
    public interface IIncrementPart
    {
        string GetNextIncrement(ParseSettings settings, DateTime activeDate);

        bool ShouldIncrementReset(ParseSettings settings, DateTime activeDate);
    }
}
