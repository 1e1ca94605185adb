/*
 * Names the ObjectStorage table and its two columns, ObjectKey and ObjectValue; unlike most tables
 * here, it has no GUID column.
 */
using System;

namespace Unique.Lib.Model.Constant
{
    public static class ObjectStorage
    {
        public const string TableName = "ObjectStorage";
        public static readonly String[] Fields =  {"ObjectKey", "ObjectValue" };

        public static class Field
        {
			public const string ObjectKey = "ObjectKey";
			public const string ObjectValue = "ObjectValue";
		}
    }
}
