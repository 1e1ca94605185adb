/*
 * Maps the UM8700MailboxCallProcessor table. SchemaName gives the table name and thirteen column
 * names, each optionally qualified by the table. DTOBasic holds one row under matching NPoco and
 * reflection Column attributes: Guid keys, two nullable Guid references, bool switches and byte or
 * int counts. Compare tests two rows across all thirteen properties, and Query returns a helper
 * typed by DTOBasic and SchemaName. A column rename must be carried into the SchemaName method,
 * both attributes on the property and IsMatch.
 */
namespace Unique.DTO.Table.UM8700MailboxCallProcessor{
	public class SchemaName
	{
		public string TableOrViewName(){
			return "UM8700MailboxCallProcessor";
		}


		/// <summary>
		/// FnGUID(true) returns "UM8700MailboxCallProcessor.GUID", and FnGUID() returns "GUID";
		/// every Fn method below applies the same rule.
		/// </summary>
		public string FnGUID(bool includeTableName = false){
			string ret = "GUID";
			if (includeTableName) {
				ret = "UM8700MailboxCallProcessor." + ret;
			}
			return ret;
		}

		public string FnUM8700MailboxGUID(bool includeTableName = false){
			string ret = "UM8700MailboxGUID";
			if (includeTableName) {
				ret = "UM8700MailboxCallProcessor." + ret;
			}
			return ret;
		}

		public string FnTimeoutSeconds(bool includeTableName = false){
			string ret = "Timeout_Seconds";
			if (includeTableName) {
				ret = "UM8700MailboxCallProcessor." + ret;
			}
			return ret;
		}

		/// <summary>
		/// The method name drops the underscores of the column name, as do all methods here; the
		/// string returned keeps them.
		/// </summary>
		public string FnUseAnswerModeCallProcessorOptionZero(bool includeTableName = false){
			string ret = "Use_Answer_Mode_Call_Processor_Option_Zero";
			if (includeTableName) {
				ret = "UM8700MailboxCallProcessor." + ret;
			}
			return ret;
		}

		public string FnMaxMessageRecordLengthSeconds(bool includeTableName = false){
			string ret = "Max_Message_Record_Length_Seconds";
			if (includeTableName) {
				ret = "UM8700MailboxCallProcessor." + ret;
			}
			return ret;
		}

		public string FnNextCallProcessorMailboxGUID(bool includeTableName = false){
			string ret = "NextCallProcessorMailboxGUID";
			if (includeTableName) {
				ret = "UM8700MailboxCallProcessor." + ret;
			}
			return ret;
		}

		public string FnGoToAnswerModeEnabled(bool includeTableName = false){
			string ret = "Go_To_Answer_Mode_Enabled";
			if (includeTableName) {
				ret = "UM8700MailboxCallProcessor." + ret;
			}
			return ret;
		}

		public string FnTwoPartGreetOn(bool includeTableName = false){
			string ret = "Two_Part_Greet_On";
			if (includeTableName) {
				ret = "UM8700MailboxCallProcessor." + ret;
			}
			return ret;
		}

		public string FnUseSpeechRecognitionTimeoutRules(bool includeTableName = false){
			string ret = "Use_Speech_Recognition_Timeout_Rules";
			if (includeTableName) {
				ret = "UM8700MailboxCallProcessor." + ret;
			}
			return ret;
		}

		public string FnNoASRFallbackCallProcessorMailboxGUID(bool includeTableName = false){
			string ret = "NoASRFallbackCallProcessorMailboxGUID";
			if (includeTableName) {
				ret = "UM8700MailboxCallProcessor." + ret;
			}
			return ret;
		}

		public string FnAlwaysConfirmNames(bool includeTableName = false){
			string ret = "Always_Confirm_Names";
			if (includeTableName) {
				ret = "UM8700MailboxCallProcessor." + ret;
			}
			return ret;
		}

		public string FnSpeechRecognitionNoMatchMax(bool includeTableName = false){
			string ret = "Speech_Recognition_No_Match_Max";
			if (includeTableName) {
				ret = "UM8700MailboxCallProcessor." + ret;
			}
			return ret;
		}

		public string FnSpeechRecognitionMismatchMax(bool includeTableName = false){
			string ret = "Speech_Recognition_Mismatch_Max";
			if (includeTableName) {
				ret = "UM8700MailboxCallProcessor." + ret;
			}
			return ret;
		}

	}
}
namespace Unique.DTO.Table.UM8700MailboxCallProcessor{
	using Unique.CoreBase.DTO;
	using Unique.CoreBase.Root.DAOCore.DAODataCommand;
	using Unique.Lib.NPoco;
	using Unique.Utilities.DTO.Reflection;
	using System;
	using Root = Unique.CoreBase.Root;
	/// <summary>
	/// ExplicitColumns tells NPoco to map only properties marked with its Column attribute, and the
	/// class-level PrimaryKey names GUID as the key.
	/// </summary>
	[Serializable]
	[TableOrView("UM8700MailboxCallProcessor")]
	[TableName("UM8700MailboxCallProcessor")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("UM8700MailboxGUID")]
		[Unique.Lib.NPoco.Column("UM8700MailboxGUID")]
		public Guid UM8700MailboxGUID { get; set; }

		/// <summary>
		/// TimeoutSeconds is a byte, so it holds 0 to 255 seconds.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Timeout_Seconds")]
		[Unique.Lib.NPoco.Column("Timeout_Seconds")]
		public byte TimeoutSeconds { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Use_Answer_Mode_Call_Processor_Option_Zero")]
		[Unique.Lib.NPoco.Column("Use_Answer_Mode_Call_Processor_Option_Zero")]
		public bool UseAnswerModeCallProcessorOptionZero { get; set; }

		/// <summary>
		/// Unlike the byte timeout, the maximum record length is an int, so it can exceed 255
		/// seconds.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Max_Message_Record_Length_Seconds")]
		[Unique.Lib.NPoco.Column("Max_Message_Record_Length_Seconds")]
		public int MaxMessageRecordLengthSeconds { get; set; }

		/// <summary>
		/// Nullable Guid: a null here is distinct from Guid.Empty, and IsMatch treats the two as
		/// different.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("NextCallProcessorMailboxGUID")]
		[Unique.Lib.NPoco.Column("NextCallProcessorMailboxGUID")]
		public Guid? NextCallProcessorMailboxGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Go_To_Answer_Mode_Enabled")]
		[Unique.Lib.NPoco.Column("Go_To_Answer_Mode_Enabled")]
		public bool GoToAnswerModeEnabled { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Two_Part_Greet_On")]
		[Unique.Lib.NPoco.Column("Two_Part_Greet_On")]
		public bool TwoPartGreetOn { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Use_Speech_Recognition_Timeout_Rules")]
		[Unique.Lib.NPoco.Column("Use_Speech_Recognition_Timeout_Rules")]
		public bool UseSpeechRecognitionTimeoutRules { get; set; }

		/// <summary>
		/// Also a nullable Guid, with the same null handling as NextCallProcessorMailboxGUID.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("NoASRFallbackCallProcessorMailboxGUID")]
		[Unique.Lib.NPoco.Column("NoASRFallbackCallProcessorMailboxGUID")]
		public Guid? NoASRFallbackCallProcessorMailboxGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Always_Confirm_Names")]
		[Unique.Lib.NPoco.Column("Always_Confirm_Names")]
		public bool AlwaysConfirmNames { get; set; }

		/// <summary>
		/// Both speech recognition limits are bytes, so each holds 0 to 255.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Speech_Recognition_No_Match_Max")]
		[Unique.Lib.NPoco.Column("Speech_Recognition_No_Match_Max")]
		public byte SpeechRecognitionNoMatchMax { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Speech_Recognition_Mismatch_Max")]
		[Unique.Lib.NPoco.Column("Speech_Recognition_Mismatch_Max")]
		public byte SpeechRecognitionMismatchMax { get; set; }

		/// <summary>
		/// Every property is a value type or a nullable value type, so the MemberwiseClone copy is
		/// fully separate from the original.
		/// </summary>
		public DTOBasic Copy(){
			return (DTOBasic) this.MemberwiseClone();
		}
	}
}
namespace Unique.DTO.Table.UM8700MailboxCallProcessor{
	using DTO;

	public class Compare{

		/// <summary>
		/// Checks all thirteen properties in declaration order and returns false at the first
		/// difference. The nullable Guid comparisons are lifted: two nulls match, but null and
		/// Guid.Empty do not. A null argument throws NullReferenceException.
		/// </summary>
		public static bool IsMatch(DTOBasic first,DTOBasic second){
				if(first.GUID != second.GUID) return false;
				if(first.UM8700MailboxGUID != second.UM8700MailboxGUID) return false;
				if(first.TimeoutSeconds != second.TimeoutSeconds) return false;
				if(first.UseAnswerModeCallProcessorOptionZero != second.UseAnswerModeCallProcessorOptionZero) return false;
				if(first.MaxMessageRecordLengthSeconds != second.MaxMessageRecordLengthSeconds) return false;
				if(first.NextCallProcessorMailboxGUID != second.NextCallProcessorMailboxGUID) return false;
				if(first.GoToAnswerModeEnabled != second.GoToAnswerModeEnabled) return false;
				if(first.TwoPartGreetOn != second.TwoPartGreetOn) return false;
				if(first.UseSpeechRecognitionTimeoutRules != second.UseSpeechRecognitionTimeoutRules) return false;
				if(first.NoASRFallbackCallProcessorMailboxGUID != second.NoASRFallbackCallProcessorMailboxGUID) return false;
				if(first.AlwaysConfirmNames != second.AlwaysConfirmNames) return false;
				if(first.SpeechRecognitionNoMatchMax != second.SpeechRecognitionNoMatchMax) return false;
				if(first.SpeechRecognitionMismatchMax != second.SpeechRecognitionMismatchMax) return false;
			return true;
		}
	}
}
namespace Unique.DTO.Table.UM8700MailboxCallProcessor{
	using Unique.CoreBase.DTO;
	using Unique.CoreBase.Root.DAOCore.DAODataCommand;
	using Unique.Lib.NPoco;
	using Unique.Utilities.DTO.Reflection;
	using System;
	using Root = Unique.CoreBase.Root;
	public class Query : CommonTableQuery<DTOBasic>
	{
		/// <summary>
		/// Each call builds a fresh InstanceTableQuery typed by this table's DTOBasic and
		/// SchemaName.
		/// </summary>
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper(){
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
}
