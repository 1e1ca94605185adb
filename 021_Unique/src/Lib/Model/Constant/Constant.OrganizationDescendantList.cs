/*
 * Names the OrganizationDescendantList table and its two columns, ParentOrganizationGUID and
 * ChildOrganizationGUID; it has no GUID column of its own.
 */
using System;

namespace Unique.Lib.Model.Constant
{
    public static class OrganizationDescendantList
    {
        public const string TableName = "OrganizationDescendantList";
        public static readonly String[] Fields =  {"ParentOrganizationGUID", "ChildOrganizationGUID" };

        public static class Field
        {
			public const string ParentOrganizationGUID = "ParentOrganizationGUID";
			public const string ChildOrganizationGUID = "ChildOrganizationGUID";
		}
    }
}
