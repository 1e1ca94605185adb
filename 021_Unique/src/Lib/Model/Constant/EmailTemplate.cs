/*
 * Names the six fields of an email template: GUID, Event, Subject, Body, Variables and Enabled.
 * Fields lists them in declaration order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class EmailTemplate
    {
        public const string TableName = "EmailTemplate";

        /// <summary>
        /// Six entries, all read from the Field constants below.
        /// </summary>
        public static readonly string[] Fields = { 
            Field.GUID, 
            Field.Event, 
            Field.Subject, 
            Field.Body, 
            Field.Variables, 
            Field.Enabled 
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string Event = "Event";
            public const string Subject = "Subject";
            public const string Body = "Body";
            public const string Variables = "Variables";
            public const string Enabled = "Enabled";
        }
    }
}
