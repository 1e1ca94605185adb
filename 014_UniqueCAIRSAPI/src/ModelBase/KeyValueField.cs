/*
 * Pairs a Guid key with text, and Transfer clears one when it sets the other.
 */
using System;

namespace Unique.CAIRS.API.ModelBase
{
    public class KeyValueField
    {
        public Guid Key { get; set; }

        public string Value { get; set; }
    }
}
