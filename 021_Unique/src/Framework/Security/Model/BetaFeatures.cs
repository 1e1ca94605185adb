using System;
using System.Collections.Generic;

namespace Unique.Framework.Security.Model
{
    /// <summary>
    /// The unfinished features a user has turned on: one UserBetaFeature row per feature, named
    /// as in GetFeaturesList. Safe mode turns them all off for the session.
    /// </summary>
    [Serializable]
    public class BetaFeatures
    {
        private readonly HashSet<string> m_enabled = new HashSet<string>(StringComparer.OrdinalIgnoreCase);

        public static List<string> GetFeaturesList()
        {
            return new List<string> { nameof(Tutorial), nameof(ConsolidateNumberPlans), nameof(MoveOrgs) };
        }

        public void EnableFeature(string featureName)
        {
            m_enabled.Add(featureName);
        }

        public void DisableAllFeatures()
        {
            m_enabled.Clear();
        }

        public bool Tutorial
        {
            get { return m_enabled.Contains(nameof(Tutorial)); }
        }

        public bool ConsolidateNumberPlans
        {
            get { return m_enabled.Contains(nameof(ConsolidateNumberPlans)); }
        }

        public bool MoveOrgs
        {
            get { return m_enabled.Contains(nameof(MoveOrgs)); }
        }
    }
}
