/*
 * Holds name strings for ten TDMToVoip tables. Each static class pairs a TableName constant with a
 * nested Field class of column-name constants and a Fields array that lists those constants in the
 * order they are declared. Nothing here runs beyond static initialization, which builds each
 * Fields array once when its class is first used, so every reader shares that one array. Column
 * names such as ProjectGuid, SessionGuid, SetMainGuid and Conversion_Status recur across classes,
 * and each class declares its own copy of the string rather than pointing at another's. Because
 * the Field members are const, their values are compiled into any code that uses them, so changing
 * one means rebuilding those callers.
 */
namespace Unique.Lib.Model.Constant
{
	public static class TDMToVoipLookupMain
	{
		public const string TableName = "TDMToVoipLookupMain";
		/// <summary>
		/// Fields is built from the Field constants, so a changed value flows through to it. A
		/// newly added Field constant appears here only if it is also added to this array.
		/// </summary>
		public static readonly string[] Fields = new[] { Field.GUID, Field.Lookup_Table_Name, Field.SpreadsheetFieldAssociations };
		public static class Field
		{
			public const string GUID = "GUID";
			public const string Lookup_Table_Name = "Lookup_Table_Name";
			public const string SpreadsheetFieldAssociations = "SpreadsheetFieldAssociations";
		}
	}

	public static class TDMToVoipProjectError
	{
		/// <summary>
		/// TableName adds a trailing s (TDMToVoipProjectErrors) that the class name lacks, and the
		/// item, log-item and translation-item classes do the same, so code should take the name
		/// from TableName and never build it from the class name.
		/// </summary>
		public const string TableName = "TDMToVoipProjectErrors";
		/// <summary>
		/// Six columns; SessionGuid carries the same value as the column in
		/// TDMToVoipProjectLogItem.
		/// </summary>
		public static readonly string[] Fields = new[] { Field.GUID, Field.SessionGuid, Field.ProjectItemGuid, Field.Error_Message, Field.Advanced_Call_Stack, Field.Warning_Only };
		public static class Field
		{
			public const string GUID = "GUID";
			public const string SessionGuid = "SessionGuid";
			public const string ProjectItemGuid = "ProjectItemGuid";
			public const string Error_Message = "Error_Message";
			public const string Advanced_Call_Stack = "Advanced_Call_Stack";
			public const string Warning_Only = "Warning_Only";
		}
	}

	public static class TDMToVoipProjectItem
	{
		public const string TableName = "TDMToVoipProjectItems";
		/// <summary>
		/// Eleven columns. Delete_TDM_Record is listed in no other class of this file, and
		/// VoIP_Number stands where the all-data class instead has Old_Number and New_Number.
		/// </summary>
		public static readonly string[] Fields = new[] { Field.GUID, Field.ProjectGuid, Field.SetMainGuid, Field.Selected, Field.VoIP_Number, Field.Conversion_Status, Field.Convert_To_Existing_VoIP_Number, Field.Copy_Facilities, Field.Copy_Accounting, Field.Move_Equipment, Field.Delete_TDM_Record };
		public static class Field
		{
			public const string GUID = "GUID";
			public const string ProjectGuid = "ProjectGuid";
			public const string SetMainGuid = "SetMainGuid";
			public const string Selected = "Selected";
			public const string VoIP_Number = "VoIP_Number";
			public const string Conversion_Status = "Conversion_Status";
			public const string Convert_To_Existing_VoIP_Number = "Convert_To_Existing_VoIP_Number";
			public const string Copy_Facilities = "Copy_Facilities";
			public const string Copy_Accounting = "Copy_Accounting";
			public const string Move_Equipment = "Move_Equipment";
			public const string Delete_TDM_Record = "Delete_TDM_Record";
		}
	}

	public static class TdmToVoipProjectItemsAllDatum
	{
		/// <summary>
		/// Mixed-case Tdm and the plural Data make this TableName differ from the class name, so a
		/// lookup keyed on the class name would not match.
		/// </summary>
		public const string TableName = "TdmToVoipProjectItemsAllData";
		/// <summary>
		/// Fifteen columns: the nine TDMToVoipProjectItem columns other than VoIP_Number and
		/// Delete_TDM_Record, plus Old_Number, New_Number, Old_Port, Old_Set_Type, Building_Name
		/// and Organization_Name, interleaved in the order shown.
		/// </summary>
		public static readonly string[] Fields = new[] { Field.GUID, Field.ProjectGuid, Field.SetMainGuid, Field.Selected, Field.Old_Number, Field.New_Number, Field.Conversion_Status, Field.Old_Port, Field.Old_Set_Type, Field.Building_Name, Field.Organization_Name, Field.Convert_To_Existing_VoIP_Number, Field.Copy_Facilities, Field.Copy_Accounting, Field.Move_Equipment };
		public static class Field
		{
			public const string GUID = "GUID";
			public const string ProjectGuid = "ProjectGuid";
			public const string SetMainGuid = "SetMainGuid";
			public const string Selected = "Selected";
			public const string Old_Number = "Old_Number";
			public const string New_Number = "New_Number";
			public const string Conversion_Status = "Conversion_Status";
			public const string Old_Port = "Old_Port";
			public const string Old_Set_Type = "Old_Set_Type";
			public const string Building_Name = "Building_Name";
			public const string Organization_Name = "Organization_Name";
			public const string Convert_To_Existing_VoIP_Number = "Convert_To_Existing_VoIP_Number";
			public const string Copy_Facilities = "Copy_Facilities";
			public const string Copy_Accounting = "Copy_Accounting";
			public const string Move_Equipment = "Move_Equipment";
		}
	}

	public static class TDMToVoipProjectLogItem
	{
		public const string TableName = "TDMToVoipProjectLogItems";
		/// <summary>
		/// Eleven columns; Conversion_Time and Conversion_Notes occur in no other class here, while
		/// the conversion flags repeat those of the project item classes.
		/// </summary>
		public static readonly string[] Fields = new[] { Field.GUID, Field.SessionGuid, Field.Conversion_Status, Field.Old_Number, Field.New_Number, Field.Convert_To_Existing_VoIP_Number, Field.Copy_Facilities, Field.Copy_Accounting, Field.Move_Equipment, Field.Conversion_Time, Field.Conversion_Notes };
		public static class Field
		{
			public const string GUID = "GUID";
			public const string SessionGuid = "SessionGuid";
			public const string Conversion_Status = "Conversion_Status";
			public const string Old_Number = "Old_Number";
			public const string New_Number = "New_Number";
			public const string Convert_To_Existing_VoIP_Number = "Convert_To_Existing_VoIP_Number";
			public const string Copy_Facilities = "Copy_Facilities";
			public const string Copy_Accounting = "Copy_Accounting";
			public const string Move_Equipment = "Move_Equipment";
			public const string Conversion_Time = "Conversion_Time";
			public const string Conversion_Notes = "Conversion_Notes";
		}
	}

	public static class TDMToVoipProjectLogSession
	{
		/// <summary>
		/// TableName stays singular here, while the log-item table name is plural.
		/// </summary>
		public const string TableName = "TDMToVoipProjectLogSession";
		public static readonly string[] Fields = new[] { Field.GUID, Field.ProjectGuid, Field.Session_Date, Field.Affected_Items_Count, Field.Session_Duration_in_Seconds };
		public static class Field
		{
			public const string GUID = "GUID";
			public const string ProjectGuid = "ProjectGuid";
			public const string Session_Date = "Session_Date";
			public const string Affected_Items_Count = "Affected_Items_Count";
			public const string Session_Duration_in_Seconds = "Session_Duration_in_Seconds";
		}
	}

	public static class TDMToVoipProjectMain
	{
		public const string TableName = "TDMToVoipProjectMain";
		public static readonly string[] Fields = new[] { Field.GUID, Field.Project_Name, Field.Association_Set_for_New, Field.Association_Set_for_Existing };
		public static class Field
		{
			public const string GUID = "GUID";
			public const string Project_Name = "Project_Name";
			/// <summary>
			/// This class spells both association columns with a lowercase "for", but
			/// TdmToVoipProjectToSwitch uses "For". A case-sensitive string comparison treats the
			/// two spellings as different names.
			/// </summary>
			public const string Association_Set_for_New = "Association_Set_for_New";
			public const string Association_Set_for_Existing = "Association_Set_for_Existing";
		}
	}

	public static class TdmToVoipProjectToSwitch
	{
		public const string TableName = "TdmToVoipProjectToSwitch";
		public static readonly string[] Fields = new[] { Field.GUID, Field.Project_Name, Field.From_SwitchGuid, Field.To_SwitchGuid, Field.Association_Set_For_New, Field.Association_Set_For_Existing };
		public static class Field
		{
			public const string GUID = "GUID";
			public const string Project_Name = "Project_Name";
			public const string From_SwitchGuid = "From_SwitchGuid";
			public const string To_SwitchGuid = "To_SwitchGuid";
			/// <summary>
			/// Capital "For", unlike the matching names in TDMToVoipProjectMain; keep the exact
			/// case when matching columns.
			/// </summary>
			public const string Association_Set_For_New = "Association_Set_For_New";
			public const string Association_Set_For_Existing = "Association_Set_For_Existing";
		}
	}

	public static class TDMToVoipTranslationItem
	{
		public const string TableName = "TDMToVoipTranslationItems";
		/// <summary>
		/// TDMToVoipTranslationMainGuid is named after the TDMToVoipTranslationMain class that
		/// follows.
		/// </summary>
		public static readonly string[] Fields = new[] { Field.GUID, Field.TDMToVoipTranslationMainGuid, Field.OriginalValue, Field.TranslatedValue };
		public static class Field
		{
			public const string GUID = "GUID";
			public const string TDMToVoipTranslationMainGuid = "TDMToVoipTranslationMainGuid";
			public const string OriginalValue = "OriginalValue";
			public const string TranslatedValue = "TranslatedValue";
		}
	}

	public static class TDMToVoipTranslationMain
	{
		public const string TableName = "TDMToVoipTranslationMain";
		public static readonly string[] Fields = new[] { Field.GUID, Field.Translation_Table_Name };
		public static class Field
		{
			public const string GUID = "GUID";
			public const string Translation_Table_Name = "Translation_Table_Name";
		}
	}
}
