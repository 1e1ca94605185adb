/*
 * Names the NumberPlanSiteAssociation table and its three columns: a row GUID plus NumberPlanGUID
 * and SiteGUID, each also a Field constant.
 */
using System;

namespace Unique.Lib.Model.Constant
{
    public static class NumberPlanSiteAssociation
    {
        public const string TableName = "NumberPlanSiteAssociation";
        public static readonly String[] Fields =  {"GUID", "NumberPlanGUID", "SiteGUID" };

        public static class Field
        {
			public const string GUID = "GUID";
			public const string NumberPlanGUID = "NumberPlanGUID";
			public const string SiteGUID = "SiteGUID";
		}
    }
}
