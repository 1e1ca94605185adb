/*
 * Maps rows of OrganizationDescendantList, each a pair of nullable parent and child organization
 * Guids with no declared primary key. Each setter passes its column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("OrganizationDescendantList")]
    [ExplicitColumns]
    [DisplayModel]
    public class OrganizationDescendantList : CairsDBRecord<OrganizationDescendantList>
    {
        /// <summary>
        /// Both ends are nullable, so either side of a pair may be null, and callers must check
        /// HasValue before reading .Value.
        /// </summary>
        private System.Guid? _ParentOrganizationGUID;
        [Column("ParentOrganizationGUID")]
        public System.Guid? ParentOrganizationGUID
        {
            get { return _ParentOrganizationGUID; }
            set { _ParentOrganizationGUID = value; MarkColumnModified("ParentOrganizationGUID"); }
        }

        private System.Guid? _ChildOrganizationGUID;
        [Column("ChildOrganizationGUID")]
        public System.Guid? ChildOrganizationGUID
        {
            get { return _ChildOrganizationGUID; }
            set { _ChildOrganizationGUID = value; MarkColumnModified("ChildOrganizationGUID"); }
        }
    }
}
