/*
 * Dropdown field for an account that also holds the account's GUID.
 */
using System;
using Unique.Bindable;

namespace Unique.Framework.Account.Model
{
    [Serializable()]
    public class AccountReference : DropdownField
    {
        public Guid Guid { get; set; }
    }
}
