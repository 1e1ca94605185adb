using Unique.Meta.Def;

namespace Unique.Meta.Security
{
    /// <summary>
    /// One kind of security limit a menu view can carry (SecurityMenuLimitAssociation.LimitBySecurityKey
    /// names it by Key): the view's related field is compared with the value of the user the limit
    /// is applied for, taken from the user's own record or from the table that holds the user's
    /// assignments (e.g. his work centers). A SystemMetadataMain row of the ProfileLimitAssoc
    /// category stores it; profiles are tied to such rows by association rows of that category.
    /// </summary>
    public class LimitByMetadata : BaseMetaData
    {
        public LimitByMetadata() : base(1, SystemMetadataCategory.ProfileLimitAssoc)
        {
        }

        /// <summary>What the limit keeps, as the security editor shows it.</summary>
        public string Description { get; set; }

        /// <summary>
        /// The table (schema key) whose records give the user's allowed values: the user table
        /// for an ownership limit, the user's assignment table for the others.
        /// </summary>
        public string UserValueTableName { get; set; }

        /// <summary>The field of UserValueTableName that holds the allowed value.</summary>
        public string UserValueFieldName { get; set; }

        /// <summary>
        /// The field of UserValueTableName that ties a row to the user (a user GUID) or to one of
        /// his profiles (a profile GUID, see LinkIsProfile); empty when the value is the user's own
        /// record.
        /// </summary>
        public string LinkFieldName { get; set; }

        /// <summary>LinkFieldName holds a profile GUID: the user's values are those of his profiles.</summary>
        public bool LinkIsProfile { get; set; }

        public override string ToString()
        {
            return Caption;
        }
    }
}
