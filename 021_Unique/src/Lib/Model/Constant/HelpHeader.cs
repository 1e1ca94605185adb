/*
 * Names the HelpHeader table and its five columns, Header and Body plus HeaderVisible and
 * BodyVisible, listed both in Fields and as Field constants.
 */
namespace Unique.Lib.Model.Constant {
	public static class HelpHeader {
		public const string TableName = "HelpHeader";
		public static readonly string[] Fields = new string[] {
			"GUID",
			"Header",
			"Body",
			"HeaderVisible",
			"BodyVisible"
		};

		public static class Field {
			public const string GUID = "GUID";
			public const string Header = "Header";
			public const string Body = "Body";
			public const string HeaderVisible = "HeaderVisible";
			public const string BodyVisible = "BodyVisible";
		}
	}
}
