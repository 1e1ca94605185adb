/*
 * Names the per-project location defaults table and its six columns. SiteGUID, BuildingGUID, Floor
 * and Room each have a column of the same name in both phone staging tables.
 */
using System;

namespace Unique.Lib.Model.Constant
{
	public static class BulkImportProjectLocationDefault
	{
		public const string TableName = "BulkImportProjectLocationDefault";

		/// <summary>
		/// The six names, in Field order. There is no Jack column, although both phone staging
		/// tables have one.
		/// </summary>
		public static readonly String[] Fields = new String[]
		{
			Field.GUID,
			Field.BulkImportProjectGUID,
			Field.SiteGUID,
			Field.BuildingGUID,
			Field.Floor,
			Field.Room,
		};

		public static class Field
		{
			public const String GUID = "GUID";
			public const String BulkImportProjectGUID = "BulkImportProjectGUID";
			public const String SiteGUID = "SiteGUID";
			public const String BuildingGUID = "BuildingGUID";
			public const String Floor = "Floor";
			public const String Room = "Room";
		}
	}
}
