/*
 * Pairs a key with a display caption for each custom command. CommandLibrary.RunCommand finds a
 * command class by appending CommandArgs.MetadataKey to the Unique.Meta.Custom namespace, so a key
 * used as MetadataKey must match its class name exactly, as CreateNumberPlanRange and the other
 * classes passing these keys to CustomCommand do. Captions are display text, and CnprCaption also
 * begins the completion message of CreateNumberPlanRange.
 */
namespace Unique.Meta.Custom
{
    public class CommandConstants
    {
        public const string CreateNumberPlanRange = "CreateNumberPlanRange";
        public const string CnprCaption = "Create Number Plan Range";

        public const string UpdateNumberPlanRange = "UpdateNumberPlanRange";
        public const string UnprCaption = "Update Number Plan Range";

        public const string DeleteNumberPlanRange = "DeleteNumberPlanRange";
        public const string DnprCaption = "Delete Number Plan Range";

        public const string CreateAlternateNumberPlanRange = "CreateAlternateNumberPlanRange";
        public const string CanprCaption = "Create  Alternate Number Plan Range";

        public const string ResetSubscriberPassword = "ResetSubscriberPassword";
        public const string RspCaption = "Reset Password";

        public const string AddSubscriber = "AddSubscriber";
        public const string AsCaption = "Add Subscriber";

        public const string ConnectionPathCreateRange = "ConnectionPathCreateRange";
        public const string CpcrCaption = "Create Range";

        public const string CopyProfile = "CopyProfile";
        public const string CpCaption = "Copy Profile";

        public const string RunProcessNow = "RunProcessNow";
        public const string RpnCaption = "Run Process Now";

		public const string CancelProcess = "CancelProcess";
		public const string CancelProcessCaption = "Cancel Process";
	}
}
