/*
 * Names the SwitchSyncFieldAssociation table and its six columns: an internal table and column
 * name, an external column name and a DefaultValue under one SwitchSyncProjectGUID.
 */
namespace Unique.Lib.Model.Constant
{
    public static class SwitchSyncFieldAssociation
    {
		#region Declaration Block
		
		public const string TableName = "SwitchSyncFieldAssociation";

		/// <summary>
		/// Fields and the Field class are separate lists, so a new column has to be added to both
		/// by hand.
		/// </summary>
		public static readonly string[] Fields = {"GUID", "SwitchSyncProjectGUID", "InternalColumnName", "InternalTableName", "ExternalColumnName", "DefaultValue"};

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SwitchSyncProjectGUID = "SwitchSyncProjectGUID";
			public const string InternalColumnName = "InternalColumnName";
			public const string InternalTableName = "InternalTableName";
			public const string ExternalColumnName = "ExternalColumnName";
			public const string DefaultValue = "DefaultValue";
		}

		#endregion
	}
}
