/*
 * Holds the UM8700MailboxCallProcessor table name and its column names as string constants, so
 * other code can name columns without repeating literals. Only these name strings are declared
 * here.
 */
namespace Unique.DTO.Table.UM8700MailboxCallProcessor
{
    using Unique.Utilities.DTO;
    using Unique.Utilities.DTO.Reflection;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;

	// <summary>
	// Definition Of Schema
	// </summary>
	public class SchemaDef
	{
	 /// <summary>
	 /// These are compile-time constants, and C# copies const values into every assembly that
	 /// references them. A renamed column therefore needs this value changed and the referencing
	 /// code recompiled.
	 /// </summary>
	 public const string TableOrViewName = "UM8700MailboxCallProcessor";
	 public const string FdGUID = "GUID";
	 public const string FdUM8700MailboxGUID = "UM8700MailboxGUID";
	 public const string FdTimeoutSeconds = "Timeout_Seconds";
	 public const string FdUseAnswerModeCallProcessorOptionZero = "Use_Answer_Mode_Call_Processor_Option_Zero";
	 public const string FdMaxMessageRecordLengthSeconds = "Max_Message_Record_Length_Seconds";
	 public const string FdNextCallProcessorMailboxGUID = "NextCallProcessorMailboxGUID";
	 public const string FdGoToAnswerModeEnabled = "Go_To_Answer_Mode_Enabled";
	 public const string FdTwoPartGreetOn = "Two_Part_Greet_On";
	 public const string FdUseSpeechRecognitionTimeoutRules = "Use_Speech_Recognition_Timeout_Rules";
	 public const string FdNoASRFallbackCallProcessorMailboxGUID = "NoASRFallbackCallProcessorMailboxGUID";
	 public const string FdAlwaysConfirmNames = "Always_Confirm_Names";
	 public const string FdSpeechRecognitionNoMatchMax = "Speech_Recognition_No_Match_Max";
	 public const string FdSpeechRecognitionMismatchMax = "Speech_Recognition_Mismatch_Max";
	}
}
