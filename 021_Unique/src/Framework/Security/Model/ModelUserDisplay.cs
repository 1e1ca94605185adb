using System;

namespace Unique.Framework.Security.Model
{
    /// <summary>
    /// A user's id and names for display. DisplayName is the full display name when one was
    /// given, else "First Last", else the user name.
    /// </summary>
    [Serializable]
    public class ModelUserDisplay : IDisplayUserName
    {
        private string m_fullDisplayName;

        public ModelUserDisplay()
        {
        }

        public ModelUserDisplay(Guid userGuid, string userName, string firstName, string lastName)
        {
            GUID = userGuid;
            UserName = userName;
            FirstName = firstName;
            LastName = lastName;
        }

        public ModelUserDisplay(Unique.DTO.Table.UserLookup.DTOBasic dtoLookup)
            : this(dtoLookup.GUID, dtoLookup.UserName, dtoLookup.FirstName, dtoLookup.LastName)
        {
        }

        /// <summary>One display entry per user reference, in the order given.</summary>
        public static System.Collections.Generic.List<ModelUserDisplay> CopyList(System.Collections.Generic.IEnumerable<Unique.DTO.IDTOUserReference> references)
        {
            var list = new System.Collections.Generic.List<ModelUserDisplay>();
            foreach (var r in references)
                list.Add(new ModelUserDisplay(r.GUID, r.UserName, r.FirstName, r.LastName));
            return list;
        }

        /// <summary>
        /// The users of the lists in one list, each user once (by GUID): the first list's users
        /// first, then those of the others not yet listed.
        /// </summary>
        public static System.Collections.Generic.List<ModelUserDisplay> Combine(params System.Collections.Generic.IEnumerable<ModelUserDisplay>[] lists)
        {
            var seen = new System.Collections.Generic.HashSet<Guid>();
            var result = new System.Collections.Generic.List<ModelUserDisplay>();
            foreach (var list in lists)
            {
                if (list == null)
                    continue;
                foreach (ModelUserDisplay user in list)
                {
                    if (user != null && seen.Add(user.GUID))
                        result.Add(user);
                }
            }
            return result;
        }

        public Guid GUID { get; set; }
        public string UserName { get; set; }
        public string FirstName { get; set; }
        public string LastName { get; set; }
        /// <summary>The user's job title, as the work center lists show it.</summary>
        public string JobTitle { get; set; }

        public string FullDisplayName
        {
            get
            {
                if (!string.IsNullOrEmpty(m_fullDisplayName))
                    return m_fullDisplayName;
                string name = ((FirstName ?? string.Empty) + " " + (LastName ?? string.Empty)).Trim();
                return name.Length > 0 ? name : UserName;
            }
            set { m_fullDisplayName = value; }
        }

        public string DisplayName
        {
            get { return FullDisplayName; }
        }

        public override string ToString()
        {
            return DisplayName;
        }
    }
}
