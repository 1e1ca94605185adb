namespace Unique.Meta.Menu
{
    /// <summary>
    /// A security limit (LimitBySecurityKey, e.g. "LimitByOwnership") that a menu view applies
    /// through the field RelatedFieldName of table RelatedTableName. AlwaysApply applies it to
    /// every user.
    /// </summary>
    public class SecurityMenuLimitAssociation
    {
        public string LimitBySecurityKey { get; set; }
        public string RelatedTableName { get; set; }
        public string RelatedFieldName { get; set; }
        public bool AlwaysApply { get; set; }
    }
}
