using System;
using Unique.Framework.Security.Model;

namespace Unique.Framework.Logging.Model
{
    /// <summary>
    /// The main part of a user activity entry: the user (its GUID and source) and the action, by
    /// key. ActionGUID is looked up from ActionKey once and kept for later entries.
    /// </summary>
    public class MainLogInfoModel
    {
        public UserPrivileges Privileges { get; set; }
        public string ActionKey { get; set; }
        public Guid ActionGUID { get; set; }
    }
}
